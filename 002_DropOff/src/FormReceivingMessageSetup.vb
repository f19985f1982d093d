Imports System.Windows.Forms
Imports ReSourceForms.BaseForms
Imports DropOff.DropOffReceivingSetup
Imports POS
Imports ReSource.Communication

''' <summary>
''' Edits the package-received message stored in DropOffReceivingSetup.
''' </summary>
Public Class FormReceivingMessageSetup
    Inherits ReSourceForms.BaseForms.BaseSaveCancel

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub FormReceivingMessageSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' SetChanges(False) runs after GetData so the loaded message counts as the unchanged
        ' starting state.
        Try
            ' Get the Data
            GetData()
            Base_Form.RemoveSelectAllOnFocus(txtReceivedMessage)
            ' Record no changes have been made yet
            SetChanges(False)
        Catch ex As Exception
            ErrorHandler.ShowError(ex, System.Reflection.MethodInfo.GetCurrentMethod)
        End Try
    End Sub

    Protected Sub GetData()
        ' Errors are shown and swallowed, and the text box then keeps whatever it held before.
        Try
            ' Get the Receiving setup information
            Dim rs As New DropOffReceivingSetup
            rs.Fill()
            ' Report what is there
            txtReceivedMessage.Text = rs.PackageReceivedMessage
        Catch ex As Exception
            ErrorHandler.ShowError(ex, System.Reflection.MethodInfo.GetCurrentMethod)
        End Try
    End Sub

    Protected Overloads Overrides Function Save() As Boolean
        Dim success As Boolean
        Try
            success = True
            ' Now get the DropOffReceivingSetup_ALL table so we can update values. This table has only 1 record and those columns that
            ' are user settable.
            Dim updateFields As List(Of DBField) = New List(Of DBField)
            ' Only fields in updateFields are written, so the row's other columns keep their
            ' stored values. The update command must be set before Update is called.
            Dim rs As New DropOffReceivingSetup
            ' Add only those fields to update
            updateFields.Add(rs.GetDbFieldByName("PackageReceivedMessage"))
            ' The one row will get updated
            rs.Adapter.UpdateCommand = rs.CreateUpdateCommand_ALL_ROWS(updateFields)
            ' New values
            rs.PackageReceivedMessage = txtReceivedMessage.Text
            ' Update it
            rs.Update()
        Catch ex As Exception
            success = False
            ErrorHandler.ShowError(ex, System.Reflection.MethodInfo.GetCurrentMethod)
        End Try
        Return success
    End Function
End Class
