Imports System.Drawing
Imports System.Windows.Forms

Namespace BaseForms

    ''' <summary>
    ''' Dialog with instructions at the top and Use and Cancel buttons at the bottom right. Use (or
    ''' Enter) closes it with OK when the subclass's Use returns True; Cancel (or Escape) closes it
    ''' with Cancel.
    ''' </summary>
    Public Class BaseSelectForm
        Inherits Base_Form

        Protected lblInstructions As New Label
        Protected WithEvents btnUse As New Button
        Protected WithEvents btnCancel As New Button

        Public Sub New()
            Me.SuspendLayout()
            lblInstructions.Name = "lblInstructions"
            lblInstructions.Location = New Point(4, 4)
            lblInstructions.Size = New Size(380, 36)
            lblInstructions.TabIndex = 0
            SetUpButton(btnCancel, "Cancel", 196, 276, 88, 101)
            btnCancel.DialogResult = DialogResult.Cancel
            SetUpButton(btnUse, "Use", 294, 276, 88, 100)
            Me.ClientSize = New Size(389, 336)
            Me.Controls.AddRange(New Control() {lblInstructions, btnCancel, btnUse})
            Me.AcceptButton = btnUse
            Me.CancelButton = btnCancel
            Me.ResumeLayout(False)
        End Sub

        Public Property UserInstructions() As String
            Get
                Return lblInstructions.Text
            End Get
            Set(ByVal value As String)
                lblInstructions.Text = value
            End Set
        End Property

        ''' <summary>
        ''' Takes the user's choice. Returning False keeps the dialog open.
        ''' </summary>
        Protected Overridable Function Use() As Boolean
            Return True
        End Function

        ''' <summary>Enables Use while something usable is selected.</summary>
        Protected Sub SetSelected(ByVal selected As Boolean)
            btnUse.Enabled = selected
        End Sub

        Private Sub btnUse_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnUse.Click
            If Use() Then
                Me.DialogResult = DialogResult.OK
                Me.Close()
            End If
        End Sub

    End Class

End Namespace
