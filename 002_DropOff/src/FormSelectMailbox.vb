' Shows a customer's mailboxes in a selection dialog and reports which one was picked. The
' constructor fills the list box with one tab-separated line (box number, then notify address) per
' box, in collection order. Selecting exactly one item enables the Use action. Use, reached
' through the base form or a double-click, stores the chosen position as an index into the
' customer's box collection.
Imports ReSource.Communication
Imports ReSourceForms.BaseForms

Public Class FormSelectMailbox
    Inherits ReSourceForms.BaseForms.BaseSelectForm
    Private _email As String
    Private _mailBoxNumber As String
    Private _mailboxIndex As Short

    Public Property SelectedEmail() As String
        Get
            Return _email
        End Get
        Set(ByVal value As String)
            _email = value
        End Set
    End Property

    Public Property MailBoxNumber() As String
        Get
            Return _mailBoxNumber
        End Get
        Set(ByVal value As String)
            _mailBoxNumber = value
        End Set
    End Property

    Public Property MailBoxIndex() As Short
        Get
            Return _mailboxIndex
        End Get
        Set(ByVal value As Short)
            _mailboxIndex = value
        End Set
    End Property

    Public Sub New(ByVal Customer As ReSourcePOS.CustInfoCls)
        Dim s As String = ""
        Try
            ' This call is required by the designer.
            InitializeComponent()
            ' Add any initialization after the InitializeComponent() call.
            ' Display in the list box the mailboxes delivery instructions
            Dim box As ReSourcePOS.MBBoxCls
            Dim index As Short
            ' The box collection is indexed from 1, so the loop runs from 1 to Count; an empty
            ' collection leaves the list empty, and Use then always refuses.
            For index = 1 To Customer.MBBoxCol.Count
                box = Customer.MBBoxCol(index)
                lstBoxes.Items.Add(box.Number & ControlChars.Tab & box.eNotifyOfMailAddress)
            Next
        Catch ex As Exception
            ErrorHandler.ShowError(ex, System.Reflection.MethodInfo.GetCurrentMethod)
        End Try
    End Sub

    Private Sub lstBoxes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstBoxes.SelectedIndexChanged
        Try
            'If an item is selected make the Use button accessible
            If lstBoxes.SelectedItems.Count = 1 Then
                SetSelected(True)
            Else
                SetSelected(False)
            End If
        Catch ex As Exception
            ErrorHandler.ShowError(ex, System.Reflection.MethodInfo.GetCurrentMethod)
        End Try
    End Sub
    Protected Overloads Overrides Function Use() As Boolean
        Dim success As Boolean = True
        Try
            If lstBoxes.SelectedIndex >= 0 Then
                ' List positions start at 0 while the collection starts at 1, so adding 1 keeps
                ' MailBoxIndex on the same box; for example, the third line (SelectedIndex 2)
                ' gives index 3.
                MailBoxIndex = lstBoxes.SelectedIndex + 1
            Else
                BasePOSForm.EatKeyUp = True
                MessageBox.Show("You must select one of the available mailboxes for this customer, or Cancel out.", "POS - Select a mailbox")
                SelectNextControl(ActiveControl, True, True, True, True)
                ' A False result keeps SelectAndGo from closing the dialog, so the user stays on
                ' the list.
                success = False
            End If
        Catch ex As Exception
            ErrorHandler.ShowError(ex, System.Reflection.MethodInfo.GetCurrentMethod)
            success = False
        End Try
        Return success
    End Function

    Private Sub lstBoxes_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstBoxes.DoubleClick
        Try
            SelectAndGo(sender, e)
        Catch ex As Exception
            ErrorHandler.ShowError(ex, System.Reflection.MethodInfo.GetCurrentMethod)
        End Try
    End Sub

    Private Sub SelectAndGo(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' Re-runs the selection check so the Use state matches the list before Use is tried.
            lstBoxes_SelectedIndexChanged(sender, e)
            ' The form closes with OK only after a successful Use, so MailBoxIndex is set whenever
            ' the dialog returns OK.
            If Use() Then
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        Catch ex As Exception
            ErrorHandler.ShowError(ex, System.Reflection.MethodInfo.GetCurrentMethod)
        End Try
    End Sub
End Class
