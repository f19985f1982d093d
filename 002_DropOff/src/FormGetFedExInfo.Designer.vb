<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormGetFedExInfo
    Inherits ReSourceForms.FormGetStartEndDates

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
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblFileLocation = New System.Windows.Forms.Label
        Me.btnGetFileLocation = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtEmail = New System.Windows.Forms.TextBox
        Me.lblFileName = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtMessage = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'dtStart
        '
        Me.dtStart.Location = New System.Drawing.Point(119, 44)
        Me.dtStart.TabIndex = 0
        Me.dtStart.Value = New Date(2008, 12, 1, 0, 0, 0, 0)
        '
        'dtEnd
        '
        Me.dtEnd.Location = New System.Drawing.Point(119, 73)
        Me.dtEnd.TabIndex = 1
        Me.dtEnd.Value = New Date(2008, 12, 31, 23, 59, 59, 999)
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(599, 291)
        '
        'btnUse
        '
        Me.btnUse.Location = New System.Drawing.Point(697, 291)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 109)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(106, 16)
        Me.Label1.TabIndex = 205
        Me.Label1.Text = "Export file name:"
        '
        'lblFileLocation
        '
        Me.lblFileLocation.AutoSize = True
        Me.lblFileLocation.Location = New System.Drawing.Point(116, 139)
        Me.lblFileLocation.Name = "lblFileLocation"
        Me.lblFileLocation.Size = New System.Drawing.Size(95, 16)
        Me.lblFileLocation.TabIndex = 206
        Me.lblFileLocation.Text = "lblFileLocation"
        '
        'btnGetFileLocation
        '
        Me.btnGetFileLocation.Location = New System.Drawing.Point(119, 167)
        Me.btnGetFileLocation.Name = "btnGetFileLocation"
        Me.btnGetFileLocation.Size = New System.Drawing.Size(170, 23)
        Me.btnGetFileLocation.TabIndex = 207
        Me.btnGetFileLocation.TabStop = False
        Me.btnGetFileLocation.Text = "Select different location"
        Me.btnGetFileLocation.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(4, 209)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(59, 16)
        Me.Label3.TabIndex = 208
        Me.Label3.Text = "Email to:"
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(119, 206)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(473, 22)
        Me.txtEmail.TabIndex = 2
        '
        'lblFileName
        '
        Me.lblFileName.AutoSize = True
        Me.lblFileName.Location = New System.Drawing.Point(116, 109)
        Me.lblFileName.Name = "lblFileName"
        Me.lblFileName.Size = New System.Drawing.Size(81, 16)
        Me.lblFileName.TabIndex = 210
        Me.lblFileName.Text = "lblFileName"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(4, 139)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(62, 16)
        Me.Label2.TabIndex = 211
        Me.Label2.Text = "Location:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(4, 240)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(68, 16)
        Me.Label4.TabIndex = 212
        Me.Label4.Text = "Message:"
        '
        'txtMessage
        '
        Me.txtMessage.AcceptsReturn = True
        Me.txtMessage.Location = New System.Drawing.Point(119, 240)
        Me.txtMessage.Multiline = True
        Me.txtMessage.Name = "txtMessage"
        Me.txtMessage.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMessage.Size = New System.Drawing.Size(473, 106)
        Me.txtMessage.TabIndex = 3
        '
        'FormGetFedExInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.ClientSize = New System.Drawing.Size(792, 351)
        Me.Controls.Add(Me.txtMessage)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblFileName)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtEmail)
        Me.Controls.Add(Me.lblFileLocation)
        Me.Controls.Add(Me.btnGetFileLocation)
        Me.Controls.Add(Me.Label3)
        Me.EndDate = New Date(2008, 12, 31, 23, 59, 59, 999)
        Me.Name = "FormGetFedExInfo"
        Me.StartDate = New Date(2008, 12, 1, 0, 0, 0, 0)
        Me.Text = "FedEx Report information"
        Me.Controls.SetChildIndex(Me.Label3, 0)
        Me.Controls.SetChildIndex(Me.btnGetFileLocation, 0)
        Me.Controls.SetChildIndex(Me.lblFileLocation, 0)
        Me.Controls.SetChildIndex(Me.dtStart, 0)
        Me.Controls.SetChildIndex(Me.txtEmail, 0)
        Me.Controls.SetChildIndex(Me.Label4, 0)
        Me.Controls.SetChildIndex(Me.lblFileName, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.dtEnd, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.txtMessage, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.lblInstructions, 0)
        Me.Controls.SetChildIndex(Me.lblStart, 0)
        Me.Controls.SetChildIndex(Me.btnUse, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblFileLocation As System.Windows.Forms.Label
    Friend WithEvents btnGetFileLocation As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents lblFileName As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtMessage As System.Windows.Forms.TextBox

End Class
