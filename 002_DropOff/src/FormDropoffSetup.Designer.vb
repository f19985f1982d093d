<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormDropoffSetup
    Inherits ReSourceForms.BaseForms.BaseSaveCancel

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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtInventoryItem = New System.Windows.Forms.TextBox()
        Me.radYesTie = New System.Windows.Forms.RadioButton()
        Me.radNoTie = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtUPSLocation = New System.Windows.Forms.TextBox()
        Me.cmbCarrier = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.detailsDataGridView = New System.Windows.Forms.DataGridView()
        Me.ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ServiceClassName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Compensation = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Overweight = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OverweightCompensation = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnCheckLink = New System.Windows.Forms.Button()
        Me.btnSetUpReceivedMessage = New System.Windows.Forms.Button()
        Me.lblNoChangeCarrier = New System.Windows.Forms.Label()
        Me.txtPickupDisclaimer = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.EmailNoticeOptionDontSend = New System.Windows.Forms.RadioButton()
        Me.EmailNoticeOptionAsk = New System.Windows.Forms.RadioButton()
        Me.EmailNoticeOptionSend = New System.Windows.Forms.RadioButton()
        Me.GroupBox1.SuspendLayout()
        CType(Me.detailsDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnSave.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnSave.Location = New System.Drawing.Point(665, 499)
        Me.btnSave.Margin = New System.Windows.Forms.Padding(5)
        Me.btnSave.Size = New System.Drawing.Size(121, 68)
        Me.btnSave.TabIndex = 2
        Me.btnSave.TabStop = False
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnCancel.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnCancel.Location = New System.Drawing.Point(665, 422)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(5)
        Me.btnCancel.Size = New System.Drawing.Size(121, 68)
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnClose
        '
        Me.btnClose.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnClose.BackColor = System.Drawing.SystemColors.Control
        Me.btnClose.Location = New System.Drawing.Point(665, 499)
        Me.btnClose.Size = New System.Drawing.Size(121, 68)
        Me.btnClose.TabIndex = 3
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtInventoryItem)
        Me.GroupBox1.Controls.Add(Me.radYesTie)
        Me.GroupBox1.Controls.Add(Me.radNoTie)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(426, 6)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Size = New System.Drawing.Size(360, 94)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "POS Tie-in"
        '
        'txtInventoryItem
        '
        Me.txtInventoryItem.Location = New System.Drawing.Point(211, 54)
        Me.txtInventoryItem.Margin = New System.Windows.Forms.Padding(4)
        Me.txtInventoryItem.Name = "txtInventoryItem"
        Me.txtInventoryItem.Size = New System.Drawing.Size(132, 22)
        Me.txtInventoryItem.TabIndex = 299
        Me.txtInventoryItem.TabStop = False
        '
        'radYesTie
        '
        Me.radYesTie.AutoSize = True
        Me.radYesTie.Location = New System.Drawing.Point(9, 54)
        Me.radYesTie.Margin = New System.Windows.Forms.Padding(4)
        Me.radYesTie.Name = "radYesTie"
        Me.radYesTie.Size = New System.Drawing.Size(136, 20)
        Me.radYesTie.TabIndex = 199
        Me.radYesTie.Text = "Use inventory item"
        Me.radYesTie.UseVisualStyleBackColor = True
        '
        'radNoTie
        '
        Me.radNoTie.AutoSize = True
        Me.radNoTie.Location = New System.Drawing.Point(9, 25)
        Me.radNoTie.Margin = New System.Windows.Forms.Padding(4)
        Me.radNoTie.Name = "radNoTie"
        Me.radNoTie.Size = New System.Drawing.Size(112, 20)
        Me.radNoTie.TabIndex = 99
        Me.radNoTie.Text = "No POS Tie-in"
        Me.radNoTie.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 525)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(167, 16)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "UPS Dropoff web address:"
        '
        'txtUPSLocation
        '
        Me.txtUPSLocation.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUPSLocation.Location = New System.Drawing.Point(187, 520)
        Me.txtUPSLocation.Margin = New System.Windows.Forms.Padding(4)
        Me.txtUPSLocation.Name = "txtUPSLocation"
        Me.txtUPSLocation.Size = New System.Drawing.Size(471, 22)
        Me.txtUPSLocation.TabIndex = 7
        Me.txtUPSLocation.TabStop = False
        '
        'cmbCarrier
        '
        Me.cmbCarrier.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbCarrier.Location = New System.Drawing.Point(112, 107)
        Me.cmbCarrier.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbCarrier.Name = "cmbCarrier"
        Me.cmbCarrier.Size = New System.Drawing.Size(160, 24)
        Me.cmbCarrier.Sorted = True
        Me.cmbCarrier.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 111)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(92, 16)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Select Carrier:"
        '
        'detailsDataGridView
        '
        Me.detailsDataGridView.AllowUserToAddRows = False
        Me.detailsDataGridView.AllowUserToDeleteRows = False
        Me.detailsDataGridView.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.detailsDataGridView.BackgroundColor = System.Drawing.Color.Azure
        Me.detailsDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.detailsDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ID, Me.ServiceClassName, Me.Compensation, Me.Overweight, Me.OverweightCompensation})
        Me.detailsDataGridView.Location = New System.Drawing.Point(12, 139)
        Me.detailsDataGridView.Margin = New System.Windows.Forms.Padding(4)
        Me.detailsDataGridView.MultiSelect = False
        Me.detailsDataGridView.Name = "detailsDataGridView"
        Me.detailsDataGridView.RowHeadersVisible = False
        Me.detailsDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.detailsDataGridView.Size = New System.Drawing.Size(646, 220)
        Me.detailsDataGridView.TabIndex = 7
        Me.detailsDataGridView.TabStop = False
        '
        'ID
        '
        Me.ID.Frozen = True
        Me.ID.HeaderText = "ID"
        Me.ID.Name = "ID"
        Me.ID.Visible = False
        '
        'ServiceClassName
        '
        Me.ServiceClassName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.ServiceClassName.Frozen = True
        Me.ServiceClassName.HeaderText = "Service Class Name"
        Me.ServiceClassName.Name = "ServiceClassName"
        Me.ServiceClassName.ReadOnly = True
        '
        'Compensation
        '
        Me.Compensation.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.Format = "C2"
        DataGridViewCellStyle1.NullValue = "0"
        Me.Compensation.DefaultCellStyle = DataGridViewCellStyle1
        Me.Compensation.DividerWidth = 3
        Me.Compensation.HeaderText = "Compensation"
        Me.Compensation.Name = "Compensation"
        Me.Compensation.ToolTipText = "The amount the carrier pays for each regular-weight dropped off package"
        '
        'Overweight
        '
        Me.Overweight.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.Format = "N1"
        DataGridViewCellStyle2.NullValue = "0"
        Me.Overweight.DefaultCellStyle = DataGridViewCellStyle2
        Me.Overweight.HeaderText = "Weight for extra compensation"
        Me.Overweight.Name = "Overweight"
        Me.Overweight.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Overweight.ToolTipText = "The weight that this carrier considers ""heavy"" and will pay extra for"
        '
        'OverweightCompensation
        '
        Me.OverweightCompensation.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.Format = "C2"
        DataGridViewCellStyle3.NullValue = "0"
        Me.OverweightCompensation.DefaultCellStyle = DataGridViewCellStyle3
        Me.OverweightCompensation.HeaderText = "Compensation for overweight packages"
        Me.OverweightCompensation.Name = "OverweightCompensation"
        Me.OverweightCompensation.ToolTipText = "The amount the carrier pays for each ""heavy"" dropped off package"
        '
        'btnCheckLink
        '
        Me.btnCheckLink.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnCheckLink.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnCheckLink.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCheckLink.Location = New System.Drawing.Point(666, 291)
        Me.btnCheckLink.Margin = New System.Windows.Forms.Padding(4)
        Me.btnCheckLink.Name = "btnCheckLink"
        Me.btnCheckLink.Size = New System.Drawing.Size(121, 68)
        Me.btnCheckLink.TabIndex = 8
        Me.btnCheckLink.TabStop = False
        Me.btnCheckLink.Text = "Check UPS Link"
        Me.btnCheckLink.UseVisualStyleBackColor = False
        '
        'btnSetUpReceivedMessage
        '
        Me.btnSetUpReceivedMessage.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnSetUpReceivedMessage.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnSetUpReceivedMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSetUpReceivedMessage.Location = New System.Drawing.Point(666, 139)
        Me.btnSetUpReceivedMessage.Margin = New System.Windows.Forms.Padding(4)
        Me.btnSetUpReceivedMessage.Name = "btnSetUpReceivedMessage"
        Me.btnSetUpReceivedMessage.Size = New System.Drawing.Size(121, 68)
        Me.btnSetUpReceivedMessage.TabIndex = 9
        Me.btnSetUpReceivedMessage.TabStop = False
        Me.btnSetUpReceivedMessage.Text = "Set Up Pkg Rcvd Message"
        Me.btnSetUpReceivedMessage.UseVisualStyleBackColor = False
        '
        'lblNoChangeCarrier
        '
        Me.lblNoChangeCarrier.AutoSize = True
        Me.lblNoChangeCarrier.BackColor = System.Drawing.Color.White
        Me.lblNoChangeCarrier.Location = New System.Drawing.Point(279, 103)
        Me.lblNoChangeCarrier.Name = "lblNoChangeCarrier"
        Me.lblNoChangeCarrier.Size = New System.Drawing.Size(331, 32)
        Me.lblNoChangeCarrier.TabIndex = 10
        Me.lblNoChangeCarrier.Text = "You may not change the carrier until you either save or " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "cancel the changes y" & _
            "ou've made for the current carrier."
        Me.lblNoChangeCarrier.Visible = False
        '
        'txtPickupDisclaimer
        '
        Me.txtPickupDisclaimer.Location = New System.Drawing.Point(12, 390)
        Me.txtPickupDisclaimer.Multiline = True
        Me.txtPickupDisclaimer.Name = "txtPickupDisclaimer"
        Me.txtPickupDisclaimer.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtPickupDisclaimer.Size = New System.Drawing.Size(646, 123)
        Me.txtPickupDisclaimer.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(9, 371)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(177, 16)
        Me.Label3.TabIndex = 22
        Me.Label3.Text = "Package Pickup Disclaimer:"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.EmailNoticeOptionDontSend)
        Me.GroupBox2.Controls.Add(Me.EmailNoticeOptionAsk)
        Me.GroupBox2.Controls.Add(Me.EmailNoticeOptionSend)
        Me.GroupBox2.Location = New System.Drawing.Point(15, 6)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(404, 94)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Email Notification Options"
        '
        'EmailNoticeOptionDontSend
        '
        Me.EmailNoticeOptionDontSend.AutoSize = True
        Me.EmailNoticeOptionDontSend.Location = New System.Drawing.Point(13, 68)
        Me.EmailNoticeOptionDontSend.Name = "EmailNoticeOptionDontSend"
        Me.EmailNoticeOptionDontSend.Size = New System.Drawing.Size(313, 20)
        Me.EmailNoticeOptionDontSend.TabIndex = 2
        Me.EmailNoticeOptionDontSend.TabStop = True
        Me.EmailNoticeOptionDontSend.Text = "Don't Send Notifications for Received Packages"
        Me.EmailNoticeOptionDontSend.UseVisualStyleBackColor = True
        '
        'EmailNoticeOptionAsk
        '
        Me.EmailNoticeOptionAsk.AutoSize = True
        Me.EmailNoticeOptionAsk.Location = New System.Drawing.Point(13, 42)
        Me.EmailNoticeOptionAsk.Name = "EmailNoticeOptionAsk"
        Me.EmailNoticeOptionAsk.Size = New System.Drawing.Size(388, 20)
        Me.EmailNoticeOptionAsk.TabIndex = 1
        Me.EmailNoticeOptionAsk.TabStop = True
        Me.EmailNoticeOptionAsk.Text = "Ask Before Sending Notification when Email Address is found"
        Me.EmailNoticeOptionAsk.UseVisualStyleBackColor = True
        '
        'EmailNoticeOptionSend
        '
        Me.EmailNoticeOptionSend.AutoSize = True
        Me.EmailNoticeOptionSend.Location = New System.Drawing.Point(13, 16)
        Me.EmailNoticeOptionSend.Name = "EmailNoticeOptionSend"
        Me.EmailNoticeOptionSend.Size = New System.Drawing.Size(347, 20)
        Me.EmailNoticeOptionSend.TabIndex = 0
        Me.EmailNoticeOptionSend.TabStop = True
        Me.EmailNoticeOptionSend.Text = "Always Send Notification when Email Address is found"
        Me.EmailNoticeOptionSend.UseVisualStyleBackColor = True
        '
        'FormDropoffSetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(792, 573)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtPickupDisclaimer)
        Me.Controls.Add(Me.lblNoChangeCarrier)
        Me.Controls.Add(Me.btnSetUpReceivedMessage)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.detailsDataGridView)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtUPSLocation)
        Me.Controls.Add(Me.btnCheckLink)
        Me.Controls.Add(Me.cmbCarrier)
        Me.Controls.Add(Me.Label2)
        Me.Margin = New System.Windows.Forms.Padding(7, 6, 7, 6)
        Me.Name = "FormDropoffSetup"
        Me.Text = "POS - Drop off and Receiving Setup"
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.cmbCarrier, 0)
        Me.Controls.SetChildIndex(Me.btnCheckLink, 0)
        Me.Controls.SetChildIndex(Me.txtUPSLocation, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.detailsDataGridView, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.Controls.SetChildIndex(Me.btnSetUpReceivedMessage, 0)
        Me.Controls.SetChildIndex(Me.lblNoChangeCarrier, 0)
        Me.Controls.SetChildIndex(Me.txtPickupDisclaimer, 0)
        Me.Controls.SetChildIndex(Me.Label3, 0)
        Me.Controls.SetChildIndex(Me.GroupBox2, 0)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.detailsDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents radYesTie As System.Windows.Forms.RadioButton
    Friend WithEvents radNoTie As System.Windows.Forms.RadioButton
    Friend WithEvents txtInventoryItem As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtUPSLocation As System.Windows.Forms.TextBox
    Friend WithEvents cmbCarrier As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents detailsDataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents btnCheckLink As System.Windows.Forms.Button
    Friend WithEvents btnSetUpReceivedMessage As System.Windows.Forms.Button
    Friend WithEvents lblNoChangeCarrier As System.Windows.Forms.Label
    Friend WithEvents ID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ServiceClassName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Compensation As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Overweight As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OverweightCompensation As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtPickupDisclaimer As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents EmailNoticeOptionDontSend As System.Windows.Forms.RadioButton
    Friend WithEvents EmailNoticeOptionAsk As System.Windows.Forms.RadioButton
    Friend WithEvents EmailNoticeOptionSend As System.Windows.Forms.RadioButton
End Class
