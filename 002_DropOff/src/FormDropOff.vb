Imports System.Collections.ObjectModel
Imports ReSourceForms
Imports ReSource
Imports ReSource.Misc.Utility
Imports ReSourcePOS.ErrorProcs
Imports ReSource.Email
Imports ReSourcePOS
Imports System.Data.Odbc

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormDropOff
    Inherits ReSourceForms.BaseForms.BasePOSForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base class Dispose run even when disposing the component
        ' container throws, so the form's own handle and resources are still released.
        Try
            ' When disposing is False the call comes from the finalizer, and managed objects such
            ' as the container must not be touched then. The container is also Nothing when the
            ' designer added no components to it.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents colReportedToCarrier As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents colPackageWeight As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPackageType As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDatePickedUp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPickedUpBy As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMailbox As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colNumberofPackages As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' This is reassigned when a customer or mailbox is chosen. _prevCustID sits beside it so the
    ''' earlier value can be compared or restored after a change.
    ''' </summary>
    Private _custID As String   'Used to store the customer id/mailbox
    Private _prevCustID As String
    Private _custName As String 'Used to store the customer name
    Private _carrierServices As List(Of Carrier)
    Private _MailBoxEmailAddress As String
    Private _MailBoxNumber As String
    Private setup As DropOffReceivingSetup
    Private _CODAmount As Double

    ''' <summary>
    ''' The list of package types for packages that will be received
    ''' </summary>
    ''' <remarks></remarks>
    Private receivedPackageTypes As Collection(Of ComboItems)

    Private Const RECEIPT_WIDTH As Short = 37

    Private preTrackNum As String
    Private postTrackNum As String
    Private ServiceCode As String
    Private CODHandled As Boolean
    Private DidntSelectMailbox As Boolean

    'This is the public variable that keeps track of which Client is the current Customer.
    Public CurrentCustomer As Integer

    ''' <summary>
    ''' Public constants are copied into any assembly that uses them when that assembly is compiled.
    ''' Changing this value therefore needs a rebuild of every caller, not only this project.
    ''' </summary>
    Public Const SHIPNOSIZE As Integer = 10
    ''' <summary>
    ''' Like SHIPNOSIZE, this value is compiled into callers, so a change takes effect elsewhere
    ''' only after those callers are rebuilt.
    ''' </summary>
    Public Const TRACKSIZE As Integer = 16

    ''' <summary>
    ''' The trailing separator is part of the constant. Any text joined to it must not add its own
    ''' leading space or dash.
    ''' </summary>
    Private Const DropOffReportText As String = "Drop Off - "

    Private mouseLocation As DataGridViewCellEventArgs

    Private notesFile As String
    Private conn As OdbcConnection

End Class
