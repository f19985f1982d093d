Imports System.Drawing
Imports System.Windows.Forms

Namespace BaseForms

    ''' <summary>
    ''' Setup form with Save, Cancel and Close buttons. Editing a text box, radio button or grid cell
    ''' calls SetChanges(True): Save then stands where Close was. Save keeps the form open; Cancel
    ''' closes it when the subclass's Cancel returns True.
    ''' </summary>
    Public Class BaseSaveCancel
        Inherits Base_Form

        Protected WithEvents btnSave As New Button
        Protected WithEvents btnCancel As New Button
        Protected WithEvents btnClose As New Button

        Public Sub New()
            Me.SuspendLayout()
            SetUpButton(btnCancel, "Cancel", 200, 240, 94, 101)
            SetUpButton(btnSave, "Save", 299, 240, 94, 100)
            btnSave.Visible = False
            SetUpButton(btnClose, "Close", 299, 240, 94, 102)
            Me.ClientSize = New Size(400, 300)
            Me.Controls.AddRange(New Control() {btnCancel, btnSave, btnClose})
            Me.ResumeLayout(False)
        End Sub

        ''' <summary>Saves the changes; True when they were saved.</summary>
        Protected Overridable Function Save() As Boolean
            Return True
        End Function

        ''' <summary>Drops the changes; True when the form may close.</summary>
        Protected Overridable Function Cancel() As Boolean
            Return True
        End Function

        ''' <summary>Shows Save instead of Close while there are unsaved changes.</summary>
        Protected Overridable Sub SetChanges(ByVal changed As Boolean)
            btnSave.Visible = changed
            btnClose.Visible = Not changed
        End Sub

        ''' <summary>
        ''' DataError handler for grids: marks the cell and its row with the error instead of the
        ''' grid's own error dialog.
        ''' </summary>
        Protected Sub HandleDGVError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs)
            e.ThrowException = False
            If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Exit Sub
            Dim row As DataGridViewRow = CType(sender, DataGridView).Rows(e.RowIndex)
            row.ErrorText = e.Exception.Message
            row.Cells(e.ColumnIndex).ErrorText = e.Exception.Message
        End Sub

        ''' <summary>
        ''' Watches the controls before the Load event, so the subclass's Load can fill them and then
        ''' call SetChanges(False).
        ''' </summary>
        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            WatchChanges(Me)
            MyBase.OnLoad(e)
        End Sub

        Private Sub WatchChanges(ByVal container As Control)
            For Each c As Control In container.Controls
                If TypeOf c Is TextBoxBase Then AddHandler c.TextChanged, AddressOf ControlChanged
                If TypeOf c Is RadioButton Then AddHandler CType(c, RadioButton).CheckedChanged, AddressOf ControlChanged
                If TypeOf c Is DataGridView Then AddHandler CType(c, DataGridView).CellValueChanged, AddressOf ControlChanged
                WatchChanges(c)
            Next
        End Sub

        Private Sub ControlChanged(ByVal sender As Object, ByVal e As EventArgs)
            SetChanges(True)
        End Sub

        Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
            If Save() Then SetChanges(False)
        End Sub

        Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
            If Cancel() Then Me.Close()
        End Sub

        Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
            Me.Close()
        End Sub

    End Class

End Namespace
