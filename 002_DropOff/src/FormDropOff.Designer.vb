Partial Class FormDropOff
    Inherits ReSourceForms.BaseForms.BasePOSForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormDropOff))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnUpsLink = New System.Windows.Forms.Button
        Me.btnNext = New System.Windows.Forms.Button
        Me.btnPrevious = New System.Windows.Forms.Button
        Me.btnSelectCust = New System.Windows.Forms.Button
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SetupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExportToFedExToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ReSourceHelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.lblDate = New System.Windows.Forms.Label
        Me.txtTrackingNum = New System.Windows.Forms.TextBox
        Me.txtShipperNum = New System.Windows.Forms.TextBox
        Me.lblTrackNum = New System.Windows.Forms.Label
        Me.dtShowFrom = New System.Windows.Forms.DateTimePicker
        Me.lblShipNum = New System.Windows.Forms.Label
        Me.lblPackageType = New System.Windows.Forms.Label
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.gbCarrier = New System.Windows.Forms.GroupBox
        Me.gbService = New System.Windows.Forms.GroupBox
        Me.gbAction = New System.Windows.Forms.GroupBox
        Me.radDropOff = New System.Windows.Forms.RadioButton
        Me.radReceiving = New System.Windows.Forms.RadioButton
        Me.chkHeavy = New System.Windows.Forms.CheckBox
        Me.btnNotes = New System.Windows.Forms.Button
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.colPackageID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colDateEntered = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colCarrier = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colService = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colTrackNo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ContextMenuStripCopy = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.colCustName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colCustCompany = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colHasNote = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colReportedToCarrier = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.colPackageWeight = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colPackageType = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colDatePickedUp = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colPickedUpBy = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colMailbox = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colNumberofPackages = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colDateReported = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.txtCustName = New System.Windows.Forms.TextBox
        Me.txtCustPhone = New System.Windows.Forms.TextBox
        Me.btnPickup = New System.Windows.Forms.Button
        Me.chkPickedUp = New System.Windows.Forms.CheckBox
        Me.chkAllDates = New System.Windows.Forms.CheckBox
        Me.dtShowTo = New System.Windows.Forms.DateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblPackageWeight = New System.Windows.Forms.Label
        Me.nudPackageWeight = New System.Windows.Forms.NumericUpDown
        Me.lblReceivedPackageType = New System.Windows.Forms.Label
        Me.cmbReceivedPackageType = New System.Windows.Forms.ComboBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.dtEntered = New System.Windows.Forms.DateTimePicker
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnUnselectPackages = New System.Windows.Forms.Button
        Me.lblWeight = New System.Windows.Forms.Label
        Me.nudWeight = New System.Windows.Forms.NumericUpDown
        Me.lblPounds = New System.Windows.Forms.Label
        Me.nudPounds = New System.Windows.Forms.NumericUpDown
        Me.lblOunces = New System.Windows.Forms.Label
        Me.nudOunces = New System.Windows.Forms.NumericUpDown
        Me.NumPackages = New System.Windows.Forms.Label
        Me.NudPackages = New System.Windows.Forms.NumericUpDown
        Me.txtDHLStatus = New System.Windows.Forms.TextBox
        Me.btnCloseDHL = New System.Windows.Forms.Button
        Me.MenuStrip1.SuspendLayout()
        Me.gbAction.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStripCopy.SuspendLayout()
        CType(Me.nudPackageWeight, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.nudWeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPounds, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudOunces, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NudPackages, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnUpsLink
        '
        Me.btnUpsLink.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnUpsLink.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnUpsLink.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUpsLink.Location = New System.Drawing.Point(515, 513)
        Me.btnUpsLink.Margin = New System.Windows.Forms.Padding(4)
        Me.btnUpsLink.Name = "btnUpsLink"
        Me.btnUpsLink.Size = New System.Drawing.Size(105, 55)
        Me.btnUpsLink.TabIndex = 39
        Me.btnUpsLink.TabStop = False
        Me.btnUpsLink.Text = "Go to UPS Drop off page"
        Me.ToolTip1.SetToolTip(Me.btnUpsLink, "Go to the UPS web page for entering drop offs to their system.")
        Me.btnUpsLink.UseVisualStyleBackColor = False
        '
        'btnNext
        '
        Me.btnNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnNext.BackColor = System.Drawing.SystemColors.Control
        Me.btnNext.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNext.Image = My.Resources.Resources.Nextrec
        Me.btnNext.Location = New System.Drawing.Point(184, 513)
        Me.btnNext.Margin = New System.Windows.Forms.Padding(4)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(75, 55)
        Me.btnNext.TabIndex = 19
        Me.btnNext.TabStop = False
        Me.ToolTip1.SetToolTip(Me.btnNext, "Next Item")
        Me.btnNext.UseVisualStyleBackColor = False
        '
        'btnPrevious
        '
        Me.btnPrevious.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPrevious.BackColor = System.Drawing.SystemColors.Control
        Me.btnPrevious.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrevious.Image = My.Resources.Resources.Prevrec
        Me.btnPrevious.Location = New System.Drawing.Point(18, 513)
        Me.btnPrevious.Margin = New System.Windows.Forms.Padding(4)
        Me.btnPrevious.Name = "btnPrevious"
        Me.btnPrevious.Size = New System.Drawing.Size(75, 55)
        Me.btnPrevious.TabIndex = 18
        Me.btnPrevious.TabStop = False
        Me.ToolTip1.SetToolTip(Me.btnPrevious, "Previous Item")
        Me.btnPrevious.UseVisualStyleBackColor = False
        '
        'btnSelectCust
        '
        Me.btnSelectCust.BackColor = System.Drawing.SystemColors.Control
        Me.btnSelectCust.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSelectCust.Location = New System.Drawing.Point(322, 160)
        Me.btnSelectCust.Margin = New System.Windows.Forms.Padding(4)
        Me.btnSelectCust.Name = "btnSelectCust"
        Me.btnSelectCust.Size = New System.Drawing.Size(80, 55)
        Me.btnSelectCust.TabIndex = 50
        Me.btnSelectCust.Text = "Select Customer"
        Me.ToolTip1.SetToolTip(Me.btnSelectCust, "Right-click to select the previous customer if available.")
        Me.btnSelectCust.UseVisualStyleBackColor = False
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.ReportToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(1, 1)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Padding = New System.Windows.Forms.Padding(8, 2, 0, 2)
        Me.MenuStrip1.Size = New System.Drawing.Size(790, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SetupToolStripMenuItem, Me.ExportToFedExToolStripMenuItem, Me.ToolStripSeparator1, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(35, 20)
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'SetupToolStripMenuItem
        '
        Me.SetupToolStripMenuItem.Name = "SetupToolStripMenuItem"
        Me.SetupToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.SetupToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.SetupToolStripMenuItem.Text = "&Setup"
        '
        'ExportToFedExToolStripMenuItem
        '
        Me.ExportToFedExToolStripMenuItem.Name = "ExportToFedExToolStripMenuItem"
        Me.ExportToFedExToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.ExportToFedExToolStripMenuItem.Text = "Export to &FedEx"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(149, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.F4), System.Windows.Forms.Keys)
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.ExitToolStripMenuItem.Text = "E&xit"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ReSourceHelpToolStripMenuItem, Me.ToolStripMenuItem1, Me.AboutToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(40, 20)
        Me.HelpToolStripMenuItem.Text = "&Help"
        '
        'ReSourceHelpToolStripMenuItem
        '
        Me.ReSourceHelpToolStripMenuItem.Name = "ReSourceHelpToolStripMenuItem"
        Me.ReSourceHelpToolStripMenuItem.Size = New System.Drawing.Size(144, 22)
        Me.ReSourceHelpToolStripMenuItem.Text = "ReSource Help"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(141, 6)
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(144, 22)
        Me.AboutToolStripMenuItem.Text = "&About"
        '
        'ReportToolStripMenuItem
        '
        Me.ReportToolStripMenuItem.Name = "ReportToolStripMenuItem"
        Me.ReportToolStripMenuItem.Size = New System.Drawing.Size(52, 20)
        Me.ReportToolStripMenuItem.Text = "Report"
        '
        'lblDate
        '
        Me.lblDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDate.AutoSize = True
        Me.lblDate.BackColor = System.Drawing.Color.Transparent
        Me.lblDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDate.Location = New System.Drawing.Point(288, 43)
        Me.lblDate.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(94, 16)
        Me.lblDate.TabIndex = 2
        Me.lblDate.Text = "Dropoff date"
        '
        'txtTrackingNum
        '
        Me.txtTrackingNum.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtTrackingNum.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTrackingNum.Location = New System.Drawing.Point(118, 106)
        Me.txtTrackingNum.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTrackingNum.MaxLength = 50
        Me.txtTrackingNum.Name = "txtTrackingNum"
        Me.txtTrackingNum.Size = New System.Drawing.Size(284, 22)
        Me.txtTrackingNum.TabIndex = 10
        '
        'txtShipperNum
        '
        Me.txtShipperNum.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtShipperNum.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtShipperNum.Location = New System.Drawing.Point(118, 136)
        Me.txtShipperNum.Margin = New System.Windows.Forms.Padding(4)
        Me.txtShipperNum.MaxLength = SHIPNOSIZE
        Me.txtShipperNum.Name = "txtShipperNum"
        Me.txtShipperNum.Size = New System.Drawing.Size(171, 22)
        Me.txtShipperNum.TabIndex = 20
        '
        'lblTrackNum
        '
        Me.lblTrackNum.AutoSize = True
        Me.lblTrackNum.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTrackNum.Location = New System.Drawing.Point(6, 110)
        Me.lblTrackNum.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTrackNum.Name = "lblTrackNum"
        Me.lblTrackNum.Size = New System.Drawing.Size(109, 16)
        Me.lblTrackNum.TabIndex = 8
        Me.lblTrackNum.Text = "Tracking number"
        '
        'dtShowFrom
        '
        Me.dtShowFrom.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtShowFrom.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 26.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtShowFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtShowFrom.Location = New System.Drawing.Point(57, 22)
        Me.dtShowFrom.Margin = New System.Windows.Forms.Padding(4)
        Me.dtShowFrom.Name = "dtShowFrom"
        Me.dtShowFrom.Size = New System.Drawing.Size(132, 22)
        Me.dtShowFrom.TabIndex = 0
        Me.dtShowFrom.TabStop = False
        '
        'lblShipNum
        '
        Me.lblShipNum.AutoSize = True
        Me.lblShipNum.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShipNum.Location = New System.Drawing.Point(6, 139)
        Me.lblShipNum.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblShipNum.Name = "lblShipNum"
        Me.lblShipNum.Size = New System.Drawing.Size(103, 16)
        Me.lblShipNum.TabIndex = 10
        Me.lblShipNum.Text = "Shipper number"
        '
        'lblPackageType
        '
        Me.lblPackageType.AutoSize = True
        Me.lblPackageType.BackColor = System.Drawing.Color.Transparent
        Me.lblPackageType.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPackageType.Location = New System.Drawing.Point(16, 212)
        Me.lblPackageType.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPackageType.Name = "lblPackageType"
        Me.lblPackageType.Size = New System.Drawing.Size(145, 17)
        Me.lblPackageType.TabIndex = 12
        Me.lblPackageType.Text = "Drop Off Packages"
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDelete.BackColor = System.Drawing.SystemColors.Control
        Me.btnDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDelete.Location = New System.Drawing.Point(101, 513)
        Me.btnDelete.Margin = New System.Windows.Forms.Padding(4)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(75, 55)
        Me.btnDelete.TabIndex = 20
        Me.btnDelete.TabStop = False
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = False
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackColor = System.Drawing.SystemColors.Control
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Location = New System.Drawing.Point(711, 513)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(4)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 55)
        Me.btnClose.TabIndex = 22
        Me.btnClose.TabStop = False
        Me.btnClose.Text = "&Close"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'gbCarrier
        '
        Me.gbCarrier.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbCarrier.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbCarrier.Location = New System.Drawing.Point(606, 180)
        Me.gbCarrier.Margin = New System.Windows.Forms.Padding(4)
        Me.gbCarrier.Name = "gbCarrier"
        Me.gbCarrier.Padding = New System.Windows.Forms.Padding(4)
        Me.gbCarrier.Size = New System.Drawing.Size(86, 325)
        Me.gbCarrier.TabIndex = 26
        Me.gbCarrier.TabStop = False
        Me.gbCarrier.Text = "Carrier"
        '
        'gbService
        '
        Me.gbService.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbService.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbService.Location = New System.Drawing.Point(700, 180)
        Me.gbService.Margin = New System.Windows.Forms.Padding(4)
        Me.gbService.Name = "gbService"
        Me.gbService.Padding = New System.Windows.Forms.Padding(4)
        Me.gbService.Size = New System.Drawing.Size(86, 325)
        Me.gbService.TabIndex = 27
        Me.gbService.TabStop = False
        Me.gbService.Text = "Service"
        '
        'gbAction
        '
        Me.gbAction.Controls.Add(Me.radDropOff)
        Me.gbAction.Controls.Add(Me.radReceiving)
        Me.gbAction.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbAction.Location = New System.Drawing.Point(5, 30)
        Me.gbAction.Margin = New System.Windows.Forms.Padding(4)
        Me.gbAction.Name = "gbAction"
        Me.gbAction.Padding = New System.Windows.Forms.Padding(4)
        Me.gbAction.Size = New System.Drawing.Size(185, 76)
        Me.gbAction.TabIndex = 28
        Me.gbAction.TabStop = False
        '
        'radDropOff
        '
        Me.radDropOff.Appearance = System.Windows.Forms.Appearance.Button
        Me.radDropOff.BackColor = System.Drawing.SystemColors.Control
        Me.radDropOff.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radDropOff.Location = New System.Drawing.Point(8, 13)
        Me.radDropOff.Margin = New System.Windows.Forms.Padding(4)
        Me.radDropOff.Name = "radDropOff"
        Me.radDropOff.Size = New System.Drawing.Size(80, 55)
        Me.radDropOff.TabIndex = 0
        Me.radDropOff.Text = "Customer" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Drop Off"
        Me.radDropOff.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.radDropOff.UseVisualStyleBackColor = False
        '
        'radReceiving
        '
        Me.radReceiving.Appearance = System.Windows.Forms.Appearance.Button
        Me.radReceiving.BackColor = System.Drawing.SystemColors.Control
        Me.radReceiving.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radReceiving.Location = New System.Drawing.Point(96, 13)
        Me.radReceiving.Margin = New System.Windows.Forms.Padding(4)
        Me.radReceiving.Name = "radReceiving"
        Me.radReceiving.Size = New System.Drawing.Size(80, 55)
        Me.radReceiving.TabIndex = 0
        Me.radReceiving.Text = "Carrier" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Receiving"
        Me.radReceiving.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.radReceiving.UseVisualStyleBackColor = False
        '
        'chkHeavy
        '
        Me.chkHeavy.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkHeavy.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkHeavy.BackColor = System.Drawing.Color.Fuchsia
        Me.chkHeavy.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkHeavy.Location = New System.Drawing.Point(700, 108)
        Me.chkHeavy.Margin = New System.Windows.Forms.Padding(4)
        Me.chkHeavy.Name = "chkHeavy"
        Me.chkHeavy.Size = New System.Drawing.Size(75, 55)
        Me.chkHeavy.TabIndex = 29
        Me.chkHeavy.TabStop = False
        Me.chkHeavy.Text = "Over X pounds"
        Me.chkHeavy.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkHeavy.UseVisualStyleBackColor = False
        Me.chkHeavy.Visible = False
        '
        'btnNotes
        '
        Me.btnNotes.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnNotes.BackColor = System.Drawing.SystemColors.Control
        Me.btnNotes.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNotes.Location = New System.Drawing.Point(432, 513)
        Me.btnNotes.Margin = New System.Windows.Forms.Padding(4)
        Me.btnNotes.Name = "btnNotes"
        Me.btnNotes.Size = New System.Drawing.Size(75, 55)
        Me.btnNotes.TabIndex = 30
        Me.btnNotes.TabStop = False
        Me.btnNotes.Text = "Edit Pkg Notes"
        Me.btnNotes.UseVisualStyleBackColor = False
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToOrderColumns = True
        Me.DataGridView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.Azure
        Me.DataGridView1.CausesValidation = False
        Me.DataGridView1.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colPackageID, Me.colDateEntered, Me.colCarrier, Me.colService, Me.colTrackNo, Me.colCustName, Me.colCustCompany, Me.colHasNote, Me.colReportedToCarrier, Me.colPackageWeight, Me.colPackageType, Me.colDatePickedUp, Me.colPickedUpBy, Me.colMailbox})
        Me.DataGridView1.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DataGridView1.Location = New System.Drawing.Point(12, 234)
        Me.DataGridView1.Margin = New System.Windows.Forms.Padding(4)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.RowTemplate.ReadOnly = True
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.ShowEditingIcon = False
        Me.DataGridView1.Size = New System.Drawing.Size(585, 271)
        Me.DataGridView1.TabIndex = 33
        Me.DataGridView1.TabStop = False
        '
        'colPackageID
        '
        Me.colPackageID.HeaderText = "PackageID"
        Me.colPackageID.MinimumWidth = 2
        Me.colPackageID.Name = "colPackageID"
        Me.colPackageID.ReadOnly = True
        Me.colPackageID.Visible = False
        Me.colPackageID.Width = 80
        '
        'colDateEntered
        '
        DataGridViewCellStyle1.Format = "d"
        DataGridViewCellStyle1.NullValue = Nothing
        Me.colDateEntered.DefaultCellStyle = DataGridViewCellStyle1
        Me.colDateEntered.HeaderText = "Entered"
        Me.colDateEntered.MaxInputLength = 10
        Me.colDateEntered.Name = "colDateEntered"
        Me.colDateEntered.ReadOnly = True
        Me.colDateEntered.Width = 75
        '
        'colCarrier
        '
        Me.colCarrier.HeaderText = "Carrier"
        Me.colCarrier.MaxInputLength = 15
        Me.colCarrier.Name = "colCarrier"
        Me.colCarrier.ReadOnly = True
        Me.colCarrier.Width = 62
        '
        'colService
        '
        Me.colService.HeaderText = "Service"
        Me.colService.MaxInputLength = 15
        Me.colService.Name = "colService"
        Me.colService.ReadOnly = True
        Me.colService.Width = 68
        '
        'colTrackNo
        '
        Me.colTrackNo.ContextMenuStrip = Me.ContextMenuStripCopy
        Me.colTrackNo.FillWeight = 200.0!
        Me.colTrackNo.HeaderText = "Tracking Number"
        Me.colTrackNo.MaxInputLength = 40
        Me.colTrackNo.Name = "colTrackNo"
        Me.colTrackNo.ReadOnly = True
        Me.colTrackNo.Width = 180
        '
        'ContextMenuStripCopy
        '
        Me.ContextMenuStripCopy.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyToolStripMenuItem})
        Me.ContextMenuStripCopy.Name = "ContextMenuStrip1"
        Me.ContextMenuStripCopy.Size = New System.Drawing.Size(196, 26)
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.CopyToolStripMenuItem.Text = "&Copy Tracking Number(s)"
        '
        'colCustName
        '
        Me.colCustName.HeaderText = "Cust Name"
        Me.colCustName.Name = "colCustName"
        Me.colCustName.ReadOnly = True
        '
        'colCustCompany
        '
        Me.colCustCompany.HeaderText = "Company"
        Me.colCustCompany.Name = "colCustCompany"
        Me.colCustCompany.ReadOnly = True
        '
        'colHasNote
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colHasNote.DefaultCellStyle = DataGridViewCellStyle2
        Me.colHasNote.HeaderText = "Note"
        Me.colHasNote.Name = "colHasNote"
        Me.colHasNote.ReadOnly = True
        Me.colHasNote.Width = 45
        '
        'colReportedToCarrier
        '
        Me.colReportedToCarrier.HeaderText = "Reported"
        Me.colReportedToCarrier.Name = "colReportedToCarrier"
        Me.colReportedToCarrier.ReadOnly = True
        Me.colReportedToCarrier.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colReportedToCarrier.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.colReportedToCarrier.ToolTipText = "Was this package reported to carrier?"
        '
        'colPackageWeight
        '
        DataGridViewCellStyle3.Format = "N2"
        DataGridViewCellStyle3.NullValue = Nothing
        Me.colPackageWeight.DefaultCellStyle = DataGridViewCellStyle3
        Me.colPackageWeight.HeaderText = "Package Weight"
        Me.colPackageWeight.Name = "colPackageWeight"
        Me.colPackageWeight.ReadOnly = True
        Me.colPackageWeight.Width = 80
        '
        'colPackageType
        '
        Me.colPackageType.HeaderText = "Package Type"
        Me.colPackageType.Name = "colPackageType"
        Me.colPackageType.ReadOnly = True
        Me.colPackageType.Width = 150
        '
        'colDatePickedUp
        '
        Me.colDatePickedUp.HeaderText = "Picked Up"
        Me.colDatePickedUp.Name = "colDatePickedUp"
        Me.colDatePickedUp.ReadOnly = True
        Me.colDatePickedUp.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colDatePickedUp.Width = 75
        '
        'colPickedUpBy
        '
        Me.colPickedUpBy.HeaderText = "Picked Up By"
        Me.colPickedUpBy.Name = "colPickedUpBy"
        Me.colPickedUpBy.ReadOnly = True
        Me.colPickedUpBy.Width = 70
        '
        'colMailbox
        '
        Me.colMailbox.HeaderText = "Mailbox"
        Me.colMailbox.Name = "colMailbox"
        Me.colMailbox.ReadOnly = True
        '
        'colNumberofPackages
        '
        DataGridViewCellStyle4.Format = "N2"
        DataGridViewCellStyle4.NullValue = Nothing
        Me.colNumberofPackages.DefaultCellStyle = DataGridViewCellStyle4
        Me.colNumberofPackages.HeaderText = "Num Packages"
        Me.colNumberofPackages.Name = "colNumberofPackages"
        Me.colNumberofPackages.ReadOnly = True
        Me.colNumberofPackages.Width = 80
        '
        'colDateReported
        '
        DataGridViewCellStyle5.Format = "d"
        DataGridViewCellStyle5.NullValue = Nothing
        Me.colDateReported.DefaultCellStyle = DataGridViewCellStyle5
        Me.colDateReported.HeaderText = "Reported"
        Me.colDateReported.MaxInputLength = 10
        Me.colDateReported.Name = "colDateReported"
        Me.colDateReported.ReadOnly = True
        Me.colDateReported.Width = 75
        '
        'txtCustName
        '
        Me.txtCustName.BackColor = System.Drawing.Color.White
        Me.txtCustName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCustName.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCustName.Location = New System.Drawing.Point(410, 161)
        Me.txtCustName.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCustName.Name = "txtCustName"
        Me.txtCustName.ReadOnly = True
        Me.txtCustName.Size = New System.Drawing.Size(177, 16)
        Me.txtCustName.TabIndex = 34
        '
        'txtCustPhone
        '
        Me.txtCustPhone.BackColor = System.Drawing.Color.White
        Me.txtCustPhone.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCustPhone.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCustPhone.Location = New System.Drawing.Point(410, 179)
        Me.txtCustPhone.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCustPhone.Name = "txtCustPhone"
        Me.txtCustPhone.ReadOnly = True
        Me.txtCustPhone.Size = New System.Drawing.Size(177, 16)
        Me.txtCustPhone.TabIndex = 35
        '
        'btnPickup
        '
        Me.btnPickup.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPickup.BackColor = System.Drawing.SystemColors.Control
        Me.btnPickup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPickup.Location = New System.Drawing.Point(349, 513)
        Me.btnPickup.Margin = New System.Windows.Forms.Padding(4)
        Me.btnPickup.Name = "btnPickup"
        Me.btnPickup.Size = New System.Drawing.Size(75, 55)
        Me.btnPickup.TabIndex = 36
        Me.btnPickup.TabStop = False
        Me.btnPickup.Text = "Package Pickup"
        Me.btnPickup.UseVisualStyleBackColor = False
        '
        'chkPickedUp
        '
        Me.chkPickedUp.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkPickedUp.BackColor = System.Drawing.SystemColors.Control
        Me.chkPickedUp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPickedUp.Location = New System.Drawing.Point(198, 43)
        Me.chkPickedUp.Margin = New System.Windows.Forms.Padding(4)
        Me.chkPickedUp.Name = "chkPickedUp"
        Me.chkPickedUp.Size = New System.Drawing.Size(80, 55)
        Me.chkPickedUp.TabIndex = 37
        Me.chkPickedUp.TabStop = False
        Me.chkPickedUp.Text = "View Picked Up"
        Me.chkPickedUp.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkPickedUp.UseVisualStyleBackColor = False
        '
        'chkAllDates
        '
        Me.chkAllDates.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkAllDates.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkAllDates.BackColor = System.Drawing.SystemColors.Control
        Me.chkAllDates.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAllDates.Location = New System.Drawing.Point(200, 22)
        Me.chkAllDates.Margin = New System.Windows.Forms.Padding(4)
        Me.chkAllDates.Name = "chkAllDates"
        Me.chkAllDates.Size = New System.Drawing.Size(80, 55)
        Me.chkAllDates.TabIndex = 38
        Me.chkAllDates.TabStop = False
        Me.chkAllDates.Text = "All Dates"
        Me.chkAllDates.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkAllDates.UseVisualStyleBackColor = False
        '
        'dtShowTo
        '
        Me.dtShowTo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtShowTo.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 26.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtShowTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtShowTo.Location = New System.Drawing.Point(57, 52)
        Me.dtShowTo.Margin = New System.Windows.Forms.Padding(4)
        Me.dtShowTo.Name = "dtShowTo"
        Me.dtShowTo.Size = New System.Drawing.Size(132, 22)
        Me.dtShowTo.TabIndex = 40
        Me.dtShowTo.TabStop = False
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 24)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 16)
        Me.Label1.TabIndex = 41
        Me.Label1.Text = "From"
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(24, 57)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(25, 16)
        Me.Label4.TabIndex = 42
        Me.Label4.Text = "To"
        '
        'lblPackageWeight
        '
        Me.lblPackageWeight.AutoSize = True
        Me.lblPackageWeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPackageWeight.Location = New System.Drawing.Point(6, 169)
        Me.lblPackageWeight.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPackageWeight.Name = "lblPackageWeight"
        Me.lblPackageWeight.Size = New System.Drawing.Size(108, 16)
        Me.lblPackageWeight.TabIndex = 44
        Me.lblPackageWeight.Text = "Package Weight"
        Me.lblPackageWeight.Visible = False
        '
        'nudPackageWeight
        '
        Me.nudPackageWeight.DecimalPlaces = 2
        Me.nudPackageWeight.Location = New System.Drawing.Point(118, 167)
        Me.nudPackageWeight.Maximum = New Decimal(New Integer() {240, 0, 0, 0})
        Me.nudPackageWeight.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.nudPackageWeight.Name = "nudPackageWeight"
        Me.nudPackageWeight.Size = New System.Drawing.Size(120, 22)
        Me.nudPackageWeight.TabIndex = 40
        Me.nudPackageWeight.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudPackageWeight.Visible = False
        '
        'lblReceivedPackageType
        '
        Me.lblReceivedPackageType.AutoSize = True
        Me.lblReceivedPackageType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReceivedPackageType.Location = New System.Drawing.Point(7, 169)
        Me.lblReceivedPackageType.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblReceivedPackageType.Name = "lblReceivedPackageType"
        Me.lblReceivedPackageType.Size = New System.Drawing.Size(98, 16)
        Me.lblReceivedPackageType.TabIndex = 46
        Me.lblReceivedPackageType.Text = "Package Type"
        '
        'cmbReceivedPackageType
        '
        Me.cmbReceivedPackageType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReceivedPackageType.FormattingEnabled = True
        Me.cmbReceivedPackageType.Location = New System.Drawing.Point(118, 166)
        Me.cmbReceivedPackageType.Name = "cmbReceivedPackageType"
        Me.cmbReceivedPackageType.Size = New System.Drawing.Size(176, 24)
        Me.cmbReceivedPackageType.TabIndex = 30
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.chkAllDates)
        Me.GroupBox1.Controls.Add(Me.dtShowFrom)
        Me.GroupBox1.Controls.Add(Me.dtShowTo)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Location = New System.Drawing.Point(502, 32)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(289, 87)
        Me.GroupBox1.TabIndex = 48
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Show packages from:"
        '
        'dtEntered
        '
        Me.dtEntered.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtEntered.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 26.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtEntered.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtEntered.Location = New System.Drawing.Point(290, 63)
        Me.dtEntered.Margin = New System.Windows.Forms.Padding(4)
        Me.dtEntered.Name = "dtEntered"
        Me.dtEntered.Size = New System.Drawing.Size(132, 22)
        Me.dtEntered.TabIndex = 49
        Me.dtEntered.TabStop = False
        '
        'btnAdd
        '
        Me.btnAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAdd.BackColor = System.Drawing.SystemColors.Control
        Me.btnAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdd.Image = CType(resources.GetObject("btnAdd.Image"), System.Drawing.Image)
        Me.btnAdd.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAdd.Location = New System.Drawing.Point(628, 513)
        Me.btnAdd.Margin = New System.Windows.Forms.Padding(4)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(75, 55)
        Me.btnAdd.TabIndex = 60
        Me.btnAdd.Text = "&Add"
        Me.btnAdd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnAdd.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'btnUnselectPackages
        '
        Me.btnUnselectPackages.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnUnselectPackages.BackColor = System.Drawing.SystemColors.Control
        Me.btnUnselectPackages.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUnselectPackages.Location = New System.Drawing.Point(267, 513)
        Me.btnUnselectPackages.Margin = New System.Windows.Forms.Padding(4)
        Me.btnUnselectPackages.Name = "btnUnselectPackages"
        Me.btnUnselectPackages.Size = New System.Drawing.Size(75, 55)
        Me.btnUnselectPackages.TabIndex = 61
        Me.btnUnselectPackages.TabStop = False
        Me.btnUnselectPackages.Text = "Unselect All Pkgs"
        Me.btnUnselectPackages.UseVisualStyleBackColor = False
        '
        'lblWeight
        '
        Me.lblWeight.AutoSize = True
        Me.lblWeight.Location = New System.Drawing.Point(6, 169)
        Me.lblWeight.Name = "lblWeight"
        Me.lblWeight.Size = New System.Drawing.Size(50, 16)
        Me.lblWeight.TabIndex = 62
        Me.lblWeight.Text = "Weight"
        '
        'nudWeight
        '
        Me.nudWeight.DecimalPlaces = 3
        Me.nudWeight.Location = New System.Drawing.Point(60, 167)
        Me.nudWeight.Maximum = New Decimal(New Integer() {2400, 0, 0, 0})
        Me.nudWeight.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.nudWeight.Name = "nudWeight"
        Me.nudWeight.Size = New System.Drawing.Size(68, 22)
        Me.nudWeight.TabIndex = 42
        Me.nudWeight.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblPounds
        '
        Me.lblPounds.AutoSize = True
        Me.lblPounds.Location = New System.Drawing.Point(134, 169)
        Me.lblPounds.Name = "lblPounds"
        Me.lblPounds.Size = New System.Drawing.Size(33, 16)
        Me.lblPounds.TabIndex = 64
        Me.lblPounds.Text = "Lbs."
        '
        'nudPounds
        '
        Me.nudPounds.Location = New System.Drawing.Point(167, 167)
        Me.nudPounds.Maximum = New Decimal(New Integer() {240, 0, 0, 0})
        Me.nudPounds.Name = "nudPounds"
        Me.nudPounds.Size = New System.Drawing.Size(50, 22)
        Me.nudPounds.TabIndex = 44
        Me.nudPounds.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblOunces
        '
        Me.lblOunces.AutoSize = True
        Me.lblOunces.Location = New System.Drawing.Point(233, 169)
        Me.lblOunces.Name = "lblOunces"
        Me.lblOunces.Size = New System.Drawing.Size(27, 16)
        Me.lblOunces.TabIndex = 66
        Me.lblOunces.Text = "Oz."
        '
        'nudOunces
        '
        Me.nudOunces.DecimalPlaces = 1
        Me.nudOunces.Location = New System.Drawing.Point(260, 167)
        Me.nudOunces.Maximum = New Decimal(New Integer() {159, 0, 0, 65536})
        Me.nudOunces.Name = "nudOunces"
        Me.nudOunces.Size = New System.Drawing.Size(54, 22)
        Me.nudOunces.TabIndex = 46
        '
        'NumPackages
        '
        Me.NumPackages.AutoSize = True
        Me.NumPackages.Location = New System.Drawing.Point(7, 194)
        Me.NumPackages.Name = "NumPackages"
        Me.NumPackages.Size = New System.Drawing.Size(135, 16)
        Me.NumPackages.TabIndex = 67
        Me.NumPackages.Text = "Number of Packages"
        '
        'NudPackages
        '
        Me.NudPackages.Location = New System.Drawing.Point(158, 193)
        Me.NudPackages.Maximum = New Decimal(New Integer() {2400, 0, 0, 0})
        Me.NudPackages.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.NudPackages.Name = "NudPackages"
        Me.NudPackages.Size = New System.Drawing.Size(40, 22)
        Me.NudPackages.TabIndex = 68
        Me.NudPackages.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'txtDHLStatus
        '
        Me.txtDHLStatus.Location = New System.Drawing.Point(504, 108)
        Me.txtDHLStatus.Multiline = True
        Me.txtDHLStatus.Name = "txtDHLStatus"
        Me.txtDHLStatus.Size = New System.Drawing.Size(186, 50)
        Me.txtDHLStatus.TabIndex = 69
        '
        'btnCloseDHL
        '
        Me.btnCloseDHL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCloseDHL.BackColor = System.Drawing.SystemColors.Control
        Me.btnCloseDHL.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCloseDHL.Location = New System.Drawing.Point(391, 513)
        Me.btnCloseDHL.Margin = New System.Windows.Forms.Padding(4)
        Me.btnCloseDHL.Name = "btnCloseDHL"
        Me.btnCloseDHL.Size = New System.Drawing.Size(83, 55)
        Me.btnCloseDHL.TabIndex = 70
        Me.btnCloseDHL.TabStop = False
        Me.btnCloseDHL.Text = "Close DHL Dropoffs"
        Me.btnCloseDHL.UseVisualStyleBackColor = False
        '
        'FormDropOff
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(792, 573)
        Me.Controls.Add(Me.btnCloseDHL)
        Me.Controls.Add(Me.txtDHLStatus)
        Me.Controls.Add(Me.NudPackages)
        Me.Controls.Add(Me.NumPackages)
        Me.Controls.Add(Me.nudOunces)
        Me.Controls.Add(Me.lblOunces)
        Me.Controls.Add(Me.nudPounds)
        Me.Controls.Add(Me.lblPounds)
        Me.Controls.Add(Me.nudWeight)
        Me.Controls.Add(Me.lblWeight)
        Me.Controls.Add(Me.btnUnselectPackages)
        Me.Controls.Add(Me.dtEntered)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblReceivedPackageType)
        Me.Controls.Add(Me.lblPackageWeight)
        Me.Controls.Add(Me.nudPackageWeight)
        Me.Controls.Add(Me.btnUpsLink)
        Me.Controls.Add(Me.btnPickup)
        Me.Controls.Add(Me.txtCustPhone)
        Me.Controls.Add(Me.chkPickedUp)
        Me.Controls.Add(Me.btnNotes)
        Me.Controls.Add(Me.gbService)
        Me.Controls.Add(Me.lblPackageType)
        Me.Controls.Add(Me.txtCustName)
        Me.Controls.Add(Me.chkHeavy)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.lblShipNum)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnPrevious)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.lblDate)
        Me.Controls.Add(Me.lblTrackNum)
        Me.Controls.Add(Me.btnSelectCust)
        Me.Controls.Add(Me.txtShipperNum)
        Me.Controls.Add(Me.gbAction)
        Me.Controls.Add(Me.gbCarrier)
        Me.Controls.Add(Me.txtTrackingNum)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.cmbReceivedPackageType)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Margin = New System.Windows.Forms.Padding(5)
        Me.Name = "FormDropOff"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "POS - Package Drop Off and Receiving"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.gbAction.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStripCopy.ResumeLayout(False)
        CType(Me.nudPackageWeight, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.nudWeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPounds, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudOunces, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NudPackages, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
