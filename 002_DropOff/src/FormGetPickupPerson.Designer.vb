<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormGetPickupPerson
    Inherits ReSourceForms.BaseForms.BaseSelectForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtPickerUpper = New System.Windows.Forms.TextBox()
        Me.dtPickedUp = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblInstructions
        '
        Me.lblInstructions.Size = New System.Drawing.Size(300, 34)
        Me.lblInstructions.Text = "Enter name of person picking up package " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "and package pickup da" & _
            "te:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 79)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 16)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Name"
        '
        'txtPickerUpper
        '
        Me.txtPickerUpper.Location = New System.Drawing.Point(112, 74)
        Me.txtPickerUpper.Name = "txtPickerUpper"
        Me.txtPickerUpper.Size = New System.Drawing.Size(272, 22)
        Me.txtPickerUpper.TabIndex = 6
        '
        'dtPickedUp
        '
        Me.dtPickedUp.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtPickedUp.Location = New System.Drawing.Point(112, 103)
        Me.dtPickedUp.Name = "dtPickedUp"
        Me.dtPickedUp.Size = New System.Drawing.Size(272, 23)
        Me.dtPickedUp.TabIndex = 7
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(5, 106)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(37, 16)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Date"
        '
        'FormGetPickupPerson
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.ClientSize = New System.Drawing.Size(389, 336)
        Me.Controls.Add(Me.txtPickerUpper)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.dtPickedUp)
        Me.Controls.Add(Me.Label2)
        Me.Name = "FormGetPickupPerson"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "POS - Package Picked up by"
        Me.UserInstructions = "Enter name of person picking up package " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "and package pickup da" & _
            "te:"
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.dtPickedUp, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.txtPickerUpper, 0)
        Me.Controls.SetChildIndex(Me.lblInstructions, 0)
        Me.Controls.SetChildIndex(Me.btnUse, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPickerUpper As System.Windows.Forms.TextBox
    Friend WithEvents dtPickedUp As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
