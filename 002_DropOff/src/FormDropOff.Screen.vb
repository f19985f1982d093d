' Builds and runs the main screen of a package drop-off and receiving form: on load it reads POS
' settings, opens the shared ODBC connection, verifies tables, and builds carrier radio buttons
' and report menu items from one carrier list. The drop-off and receiving radio buttons call
' ToggleVisible, which picks one of three views (drop-off, receiving, or receiving with the
' picked-up box checked), shows the matching inputs and grid columns, resets the entry fields and
' refills the grid. Service buttons under gbService are rebuilt for whichever carrier button is
' passed in. Conn, _carrierServices, setup and receivedPackageTypes are shared across these
' methods. Conn must be open before FillPackageReceivedTypes and Carrier.Fill run, and
' _carrierServices must be loaded before any button, menu or overweight lookup uses it.
Option Explicit On

Imports System.Data.Odbc
Imports System.Text.RegularExpressions
Imports ReSource.Common
Imports ReSource.Common.SafeDataReader
Imports ReSource.Communication
Imports ReSourceForms.BaseForms

Partial Public Class FormDropOff
    Inherits BasePOSForm

#Region " Windows Form Designer generated code "

#End Region
#Region "FormDropoff_Handlers"
    ''' <summary>
    ''' Closes and disposes the shared connection on form close and sets it to Nothing.
    ''' FormDropOff_Load only builds a new connection when conn is Nothing, so a later load gets a
    ''' fresh one.
    ''' </summary>
    Private Sub FormDropOff_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If Conn IsNot Nothing Then
                conn.Close()
                conn.Dispose()
                conn = Nothing
                Application.DoEvents()
            End If
        Catch ex As Exception
            ' just ignore errors at the end of the program
        End Try
    End Sub

    ''' <summary>
    ''' Reads pertinent initialization info from the INI file
    ''' Sets up some database related properties
    ''' Sets up file and DB connection if need be
    ''' Makes sure tables are consistant
    ''' Reads service info from DB
    ''' Create the buttons that represent Carriers & Services
    ''' </summary>
    ''' <param name="sender">Defines the Window (Form) object that initiated the event.</param>
    ''' <param name="e">Provides the data sent by the event.</param>
    ''' <remarks>Gets called when the FORM is loading</remarks>
    Private Sub FormDropOff_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Errors whose message starts with this text are fatal: the catch block closes the form.
        ' Any other error is only shown, and loading stops at the step that failed.
        Dim ErrStringStart As String = "POS Package DropOff/Receiving is unable to communicate with POS - processing cannot continue"

        Try
            DoSpeedTest = False
            POSSetup = POSSetup.ReturnGlobal()
            ' With no data path neither the connection string nor the notes file can be located,
            ' so this throws with the fatal prefix.
            If POSSetup.Datapath Is Nothing Then
                Throw New Exception(ErrStringStart & " - Can't find POS Database path")
            End If
            ' These values are set through the class name, so every POS data object built on
            ' BaseODBCClass shares this path, franchise and origin.
            POS.BaseODBCClass.ServerDataPath = POSSetup.Datapath & "\"
            POS.BaseODBCClass.Franchise = POSStuff.POSFranchise
            POS.BaseODBCClass.Origin = POSStuff.POSOrigin

            ' A ReceivingPackage is created only to read its ConnString. An existing connection is
            ' reused rather than replaced.
            Dim RecServer As New ReceivingPackage
            If Me.conn Is Nothing Then
                Me.conn = New OdbcConnection(RecServer.ConnString)
            End If
            RecServer = Nothing
            ' The connection is opened here because VerifyTables, FillPackageReceivedTypes and
            ' Carrier.Fill below all run after it, and the latter two query through Conn.
            If conn.State <> ConnectionState.Open Then conn.Open()
            Me.notesFile = POSSetup.Datapath & "\" & "ReceivingNotes.txt"

            ' Only a negative code is fatal; zero or positive codes continue. For example, -2
            ' produces a message ending in "Verification return code = -2."
            Dim vt As Integer = DropOffCom.VerifyTables()
            If vt < 0 Then
                Throw New Exception(ErrStringStart & " - unable to verify tables, Verification return code = " & vt.ToString & ".")
            End If

            ' A drop-off receipt number below 1 only greys the form background; loading continues
            ' normally.
            If POSStuff.DropOffReceiptNumber < 1 Then
                Me.BackColor = Color.LightGray
            End If
            Me.TopControl = txtTrackingNum
            setup = New DropOffReceivingSetup
            ' The ValueChanged handlers are detached while limits and values are assigned, so
            ' these assignments do not run them during load. They are attached again right after.
            RemoveHandler Me.dtShowFrom.ValueChanged, AddressOf Me.dtShowFrom_ValueChanged
            RemoveHandler Me.dtShowTo.ValueChanged, AddressOf Me.dtShowTo_ValueChanged
            ' The entry date is limited to twenty days back through ten days ahead. On day D that
            ' is D-20 to D+10, and both show pickers allow at most D+10.
            Me.dtShowFrom.MaxDate = Date.Today.AddDays(10)
            Me.dtShowFrom.Value = Date.Today
            Me.dtShowTo.MaxDate = Date.Today.AddDays(10)
            Me.dtEntered.MaxDate = Date.Today.AddDays(10)
            Me.dtEntered.MinDate = Date.Today.AddDays(-20)
            AddHandler Me.dtShowFrom.ValueChanged, AddressOf Me.dtShowFrom_ValueChanged
            AddHandler Me.dtShowTo.ValueChanged, AddressOf Me.dtShowTo_ValueChanged

            FillPackageReceivedTypes()


            ' Carriers are read once per load. Each one with AutoReport above zero has
            ' UpdateCarrierPickedUpPackages run for its name before any buttons exist.
            _carrierServices = Carrier.Fill(Me.Conn)
            For Each c As Carrier In _carrierServices
                If c.AutoReport > 0 Then
                    UpdateCarrierPickedUpPackages(c.Name)
                End If
            Next
            ' Buttons and report menu items are both built from the same _carrierServices list, so
            ' they use the same carrier names.
            CreateCarrierButtons()
            CreateReportMenuCarrierOptions()

            DataGridView1.DoubleBuffered(True)
            ' colTitles receives every grid column name in column order.
            For Each c As DataGridViewColumn In DataGridView1.Columns
                colTitles.Add(c.Name)

            Next

            ' If this changes the value, radDropOff_CheckedChanged runs ToggleVisible and
            ' FillDataGridView, which produces the first view setup and grid fill.
            radDropOff.Checked = True         'default to dropoff
            ' When OnCustLookup is 1, focus is left where it is. The same test guards focus
            ' changes throughout the form.
            If OnCustLookup <> 1 Then
                txtTrackingNum.Focus()
            End If

            For Each c As DataGridViewColumn In DataGridView1.Columns
                c.ContextMenuStrip = ContextMenuStripCopy
            Next
            ' Mono's grid never shows a column's menu, only the grid's own.
            DataGridView1.ContextMenuStrip = ContextMenuStripCopy

            ' Setup values are loaded last. SetupToolStripMenuItem_Click loads them again after
            ' the setup dialog closes.
            setup.Fill()
            Me.ActiveControl = txtTrackingNum
        Catch ex As Exception
            ErrorHandler.ShowError(ex, System.Reflection.MethodBase.GetCurrentMethod)
            ' Only errors carrying the fatal prefix close the form; all other errors leave it
            ' open.
            If ex.Message.StartsWith(ErrStringStart) Then
                Me.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Pressing '*' outside customer lookup swallows the key, clears and focuses the tracking box,
    ''' and makes it multiline with AcceptsReturn. After that, Enter inserts a line break into the
    ''' box.
    ''' </summary>
    Private Sub FormDropOff_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Try
            If e.KeyChar = "*"c And OnCustLookup <> 1 Then
                e.Handled = True
                txtTrackingNum.Text = ""
                Application.DoEvents()
                txtTrackingNum.Focus()
                txtTrackingNum.AcceptsReturn = True
                txtTrackingNum.Multiline = True
                txtTrackingNum.Text = ""
            End If
        Catch ex As Exception
            ErrorHandler.ShowError(ex, System.Reflection.MethodBase.GetCurrentMethod)
        End Try
    End Sub


    ''' <summary>
    ''' Routine that reads the DB for valid Package Delivery options
    ''' </summary>
    ''' <remarks>
    ''' uses ReceivedPackageTypeTbl
    ''' </remarks>
    Private Sub FillPackageReceivedTypes()
        ' Loads ID and Code pairs, ordered by ID, then fills the combo from them. The two Try
        ' blocks report a query failure and a combo failure separately, so the combo step still
        ' runs after a failed query.
        Dim dr As ReSource.Common.SafeDataReader = Nothing
        Dim cmd As OdbcCommand = Nothing

        Try
            Dim tableName As String = "ReceivedPackageTypeTbl"
            Dim cmdText As String = "SELECT ID, Code FROM " & tableName & " Order By ID"
            cmd = New OdbcCommand(cmdText, Conn)
            If cmd.Connection.State <> ConnectionState.Open Then cmd.Connection.Open()
            ' Each call replaces the list with a new collection rather than adding to an earlier
            ' one.
            receivedPackageTypes = New ObjectModel.Collection(Of ComboItems)
            dr = New ReSource.Common.SafeDataReader(cmd.ExecuteReader)
            While dr.Read
                Dim c As New ComboItems
                c.ID = dr.GetInt32("ID")
                c.Code = dr.GetString("Code")
                Me.receivedPackageTypes.Add(c)
            End While
            dr.Dispose()
            cmd.Dispose()
        Catch ex As Exception
            ErrorHandler.ShowError(ex, System.Reflection.MethodBase.GetCurrentMethod)
        End Try

        Try
            For Each c As ComboItems In receivedPackageTypes
                ' The items are ComboItems objects. ValueMember and DisplayMember name their ID
                ' and Code properties, so the box displays Code.
                Me.cmbReceivedPackageType.Items.Add(c)
            Next
            Me.cmbReceivedPackageType.ValueMember = "ID"
            Me.cmbReceivedPackageType.DisplayMember = "Code"
            ' Index 0 is the row with the lowest ID. An empty table makes this assignment raise an
            ' error, which the catch below reports.
            cmbReceivedPackageType.SelectedIndex = 0
        Catch ex As Exception
            ErrorHandler.ShowError(ex, System.Reflection.MethodBase.GetCurrentMethod)
        End Try

    End Sub
#End Region

#Region " MenuItems & TextBoxes"
    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        Try
            POSStuff.DoShowHelp("About")
        Catch ex As Exception
            ErrorHandler.ShowError(ex, System.Reflection.MethodBase.GetCurrentMethod)
        End Try
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Application.DoEvents() 'refreshes program
        Me.Close()
    End Sub

    Private Sub ReSourceHelpToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReSourceHelpToolStripMenuItem.Click
        Try
            POSStuff.DoShowHelp("Web")
        Catch ex As Exception
            ErrorHandler.ShowError(ex, System.Reflection.MethodBase.GetCurrentMethod)
        End Try
    End Sub

    ''' <summary>
    ''' The setup dialog is modal. Once it closes, setup.Fill reloads the settings so edits made in
    ''' the dialog are used.
    ''' </summary>
    Private Sub SetupToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetupToolStripMenuItem.Click
        Dim setupForm As New FormDropoffSetup
        setupForm.ShowDialog()
        setupForm.Dispose()
        setup.Fill()
    End Sub

    Private Sub CopyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToolStripMenuItem.Click
        Dim Str As String
        Dim dr As DataGridViewRow
        Dim rows As DataGridViewSelectedRowCollection
        Dim selectedRow As DataGridViewRow

        Try
            ' mouseLocation holds the grid cell position recorded elsewhere. If the row there is
            ' already selected, the whole selection is copied; otherwise the selection is replaced
            ' by that single row.
            dr = DataGridView1.Rows(Me.mouseLocation.RowIndex)
            If dr.Selected = True Then
                'we have selected row(s), so nothing need to change
            Else
                rows = DataGridView1.SelectedRows
                For Each selectedRow In rows
                    selectedRow.Selected = False
                Next
                dr.Selected = True
            End If
            Str = ""
            'now we can collect data from all the selected rows
            rows = DataGridView1.SelectedRows
            For Each selectedRow In rows
                ' Every tracking number is followed by CR LF. Rows with "A" and "B" give "A" CR LF
                ' "B" CR LF, in SelectedRows order.
                Str = Str & selectedRow.Cells("colTrackNo").Value & Chr(13) & Chr(10)
            Next
            ' Passing True keeps the text on the clipboard after the application exits.
            Clipboard.SetDataObject(Str, True)
        Catch ex As Exception
            ErrorHandler.ShowError(ex, System.Reflection.MethodBase.GetCurrentMethod)
        End Try
    End Sub

    Private Sub radDropOff_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radDropOff.CheckedChanged
        Try
            ' Switching modes raises CheckedChanged on both radio buttons. The Checked test means
            ' only the newly checked one runs ToggleVisible and the refill, so the work happens
            ' once per switch.
            If radDropOff.Checked = True Then
                Me.ToggleVisible()
                FillDataGridView()
            End If
        Catch ex As Exception
            ErrorHandler.ShowError(ex, System.Reflection.MethodBase.GetCurrentMethod)
        End Try
    End Sub

    Private Sub radReceiving_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radReceiving.CheckedChanged
        Try
            If radReceiving.Checked = True Then
                Me.ToggleVisible()
                FillDataGridView()
            End If
        Catch ex As Exception
            ErrorHandler.ShowError(ex, System.Reflection.MethodBase.GetCurrentMethod)
        End Try
    End Sub

    ''' <summary>
    ''' Gets the weight at which the selected service should be changed based on weight.
    ''' </summary>
    ''' <returns>weight at which package should change to over-weight</returns>
    ''' <remarks>Must be called after Carrier & Service buttons have been created</remarks>
    Private Function GetHeavyWeight() As Short
        ' In drop-off mode the service is found from the texts of the selected carrier and service
        ' buttons. A result of 0 means no limit and becomes Short.MaxValue (32767); this covers
        ' receiving mode, no matching service, and an Overweight of 0. An Overweight of 70 returns
        ' 70. If CShort fails, the error is shown and the function falls through to return 0.
        Try
            Dim s As Service
            Dim retVal As Short = 0
            If Me.radDropOff.Checked = True Then
                s = Service.GetByName(Me._carrierServices, GetSelectedRadioButton(gbCarrier), GetSelectedRadioButton(gbService))
                If s IsNot Nothing Then
                    retVal = CShort(s.Overweight)
                End If
            End If
            If retVal = 0 Then
                Return Short.MaxValue
            Else
                Return retVal
            End If
        Catch ex As Exception
            ErrorHandler.ShowError(ex, System.Reflection.MethodBase.GetCurrentMethod)
        End Try
    End Function

    ''' <summary>
    ''' Resets the form after a package is entered
    ''' </summary>
    ''' <remarks>
    ''' Clears the Tracking & Shipper #s
    ''' Erases Custmer Info entry
    ''' Zeros any package weight difference
    ''' Resets carrier & service buttons
    ''' Resets package and weight to 1
    ''' Sets global variables to their starting values
    ''' </remarks>
    Private Sub ResetFields()
        Try
            ' _custID is a string compared numerically. A positive ID is kept in _prevCustID
            ' before being cleared to "0". A non-numeric value makes CDbl throw, and the remaining
            ' resets are skipped.
            If CDbl(_custID) > 0 Then
                _prevCustID = _custID
            End If
            _custID = "0"
            _MailBoxEmailAddress = ""
            _MailBoxNumber = ""
            CODHandled = True
            DidntSelectMailbox = False
            EatKeyUp = False
            ' Carrier and service selections are cleared, and the service group stays hidden until
            ' it is rebuilt for a carrier.
            Me.RecursivelyProcessControls(Me.gbCarrier, ControlSetupActions.ctlResetSelected)
            Me.RecursivelyProcessControls(Me.gbService, ControlSetupActions.ctlResetSelected)
            Me.gbService.Visible = False
            Me.txtShipperNum.Text = ""
            Me.txtTrackingNum.Text = ""
            Me.txtCustName.Visible = False
            Me.txtCustPhone.Visible = False
            Me.txtCustName.Text = ""
            Me.txtCustPhone.Text = ""
            ' All weight inputs go back to one unit: 1 pound and 0 ounces on the split inputs.
            Me.nudPackageWeight.Value = 1
            Me.nudWeight.Value = 1
            Me.nudPounds.Value = 1
            Me.nudOunces.Value = 0
            NudPackages.Value = 1
            ' This needs at least one loaded package type, as in FillPackageReceivedTypes.
            cmbReceivedPackageType.SelectedIndex = 0
            _CODAmount = 0.0
            Me.btnAdd.BackColor = ButtonNormalBackColor
            Me.ToolTip1.SetToolTip(btnAdd, "")
            Me.RecursivelyProcessControls(Me.gbAction, ControlSetupActions.ctlResetAll)
            preTrackNum = ""
            postTrackNum = ""
            ' ServiceCode is reset to two spaces, not an empty string.
            ServiceCode = "  "
            If OnCustLookup <> 1 Then
                txtTrackingNum.Focus()
                Me.ActiveControl = txtTrackingNum
            End If
        Catch ex As Exception
            ErrorHandler.ShowError(ex, System.Reflection.MethodBase.GetCurrentMethod)
        End Try
    End Sub

    ''' <summary>
    ''' Resets the form after a drop-off is entered
    ''' </summary>
    ''' <param name="ResetDate">Boolean that determines if the Date Dropped should get reset or not.</param>
    ''' <remarks>
    ''' Overloads ResetFields
    ''' Executes same as regular ResetFields except resets the Dropped Off date
    ''' </remarks>
    Private Sub ResetFields(ByVal ResetDate As Boolean)
        Try
            ResetFields()
            ' After the full reset, dtEntered is set through its Text to today in the short date
            ' pattern "d".
            dtEntered.Text = Format(Date.Now, "d") ' the same date just makes the tasks easier
        Catch ex As Exception
            ErrorHandler.ShowError(ex, System.Reflection.MethodBase.GetCurrentMethod)
        End Try
    End Sub

    ''' <summary>
    ''' Changes what Buttons show up based on what mode is selected 
    ''' </summary>
    ''' <remarks>
    ''' Based on if Radio Drop Off Button is selected
    '''   Dropoff - treat as a Package Drop off from a customer
    '''   Receive -  treat as a Package Receiving from another courrier    
    '''</remarks>
    Private Sub ToggleVisible()
        ' Comparing a String to Nothing with = is also true for "". An empty associate ID
        ' therefore reloads the global ShipSetup too.
        If ShipSetup.RSAAssociateID = Nothing Then
            ShipSetup = ShipSetup.ReturnGlobal
        End If

        Try
            Me.SuspendLayout()
            Dim whichone As String
            If radDropOff.Checked = True Then
                whichone = radDropOff.Text
            Else
                whichone = radReceiving.Text
            End If
            ' The radio text may contain line breaks, and the replace turns each CR LF into a
            ' space. A text of "Drop" CR LF "Off" gives "Drop Off date:".
            lblDate.Text = Regex.Replace(whichone, vbNewLine, " ") & " date:"
            lblPackageType.Text = Regex.Replace(whichone, vbNewLine, " ") & " packages:"

            If radDropOff.Checked = True Then
                ' In drop-off mode the picked-up box is cleared with its handler detached, so this
                ' change does not run chkPickedUp_CheckedChanged partway through the toggle.
                RemoveHandler Me.chkPickedUp.CheckedChanged, AddressOf Me.chkPickedUp_CheckedChanged
                chkPickedUp.Checked = False
                AddHandler Me.chkPickedUp.CheckedChanged, AddressOf Me.chkPickedUp_CheckedChanged
            End If

            ' Drop-off forces isPickedUp to False, so exactly one of isDropOff, isPickedUp and
            ' isReceiving is True. Receiving means the receiving radio is checked and the
            ' picked-up box is not.
            Dim isDropOff As Boolean = radDropOff.Checked
            Dim isPickedUp As Boolean = chkPickedUp.Checked
            Dim isReceiving As Boolean = (Not isDropOff) And (Not isPickedUp)
            btnUpsLink.Visible = isDropOff
            nudWeight.Visible = isDropOff
            nudWeight.TabStop = isDropOff
            lblWeight.Visible = isDropOff
            nudPounds.Visible = isDropOff
            nudPounds.TabStop = isDropOff
            lblPounds.Visible = isDropOff
            nudOunces.Visible = isDropOff
            nudOunces.TabStop = isDropOff
            lblOunces.Visible = isDropOff
            btnCloseDHL.Visible = False
            ' The close button and package-count controls start hidden. They are shown, in
            ' drop-off mode only, when RSAAssociateID is not empty.
            NudPackages.Visible = False 'have buttons added based on if needed or not
            NumPackages.Visible = False
            If ShipSetup.RSAAssociateID <> "" Then
                btnCloseDHL.Visible = isDropOff
                NudPackages.Visible = isDropOff
                NumPackages.Visible = isDropOff
            End If

            ' Drop-off shows the reported and weight columns. Both receiving views show the note,
            ' company, package type and mailbox columns. Only the picked-up view shows the pickup
            ' date and picked-up-by columns.
            Me.DataGridView1.Columns("colReportedToCarrier").Visible = isDropOff
            Me.DataGridView1.Columns("colPackageWeight").Visible = isDropOff
            Me.DataGridView1.Columns("colHasNote").Visible = (isPickedUp Or isReceiving)
            Me.DataGridView1.Columns("colCustCompany").Visible = (isPickedUp Or isReceiving)
            Me.DataGridView1.Columns("colPackageType").Visible = (isPickedUp Or isReceiving)
            Me.DataGridView1.Columns("colMailbox").Visible = (isPickedUp Or isReceiving)

            chkPickedUp.Visible = (isPickedUp Or isReceiving)
            chkPickedUp.TabStop = False
            btnNotes.Visible = (isPickedUp Or isReceiving)
            btnNotes.TabStop = False

            ' Entry controls and the carrier and service buttons are available in drop-off and
            ' receiving, and hidden in the picked-up view.
            btnAdd.Visible = (isDropOff Or isReceiving)
            txtTrackingNum.Visible = (isDropOff Or isReceiving)
            txtShipperNum.Visible = (isDropOff Or isReceiving)
            lblTrackNum.Visible = (isDropOff Or isReceiving)
            lblShipNum.Visible = (isDropOff Or isReceiving)
            btnSelectCust.Visible = (isDropOff Or isReceiving)
            txtCustName.Visible = (isDropOff Or isReceiving)
            txtCustPhone.Visible = (isDropOff Or isReceiving)
            AllowCarrierServiceButtons(isDropOff Or isReceiving)

            'iterate through the carrier collection and hide any Receiving Only carriers
            For Each c As Carrier In Me._carrierServices
                ' Buttons for carriers flagged ReceivingOnly appear only in the receiving view.
                If c.ReceivingOnly <> 0 Then
                    ShowRadioButton(Me.gbCarrier, c.Name, isReceiving)
                End If
            Next

            lblReceivedPackageType.Visible = isReceiving
            cmbReceivedPackageType.Visible = isReceiving
            cmbReceivedPackageType.TabStop = isReceiving
            ' btnSelectCust is a tab stop only while receiving, although it is visible in drop-off
            ' too.
            btnSelectCust.TabStop = isReceiving
            btnPickup.Visible = isReceiving
            btnPickup.TabStop = False

            Me.DataGridView1.Columns("colDatePickedUp").Visible = isPickedUp
            Me.DataGridView1.Columns("colPickedUpBy").Visible = isPickedUp

            ' Every mode switch resets the entry fields, so any partly entered package is
            ' discarded.
            ResetFields()
            ' When CustomerLookupIsFront is 1 and no lookup is already open, GetCustomerFromPOS
            ' runs on each switch.
            If POSSetup.CustomerLookupIsFront = 1 And OnCustLookup <> 1 Then
                GetCustomerFromPOS()
            End If

            Me.ResumeLayout()
        Catch ex As Exception
            ErrorHandler.ShowError(ex, System.Reflection.MethodBase.GetCurrentMethod)
        End Try
    End Sub

    ''' <summary>
    ''' Romtine that creates the Report menu carrier options based on what carriers we have.
    ''' </summary>
    ''' <remarks>
    ''' similar to createcaarierbuttons 
    ''' </remarks>
    Private Sub CreateReportMenuCarrierOptions()
        ' Adds one "Drop Off - All" item, then one item per carrier titled DropOffReportText
        ' followed by the name. All items share one click handler, so only their text tells them
        ' apart. Calling this again would append duplicates.
        Dim c As Carrier
        Dim mm As ToolStripMenuItem

        Try
            Me.SuspendLayout()
            mm = New ToolStripMenuItem("Drop Off - All", Nothing, AddressOf DropOffReportAllToolStripMenuItem_Click)
            Me.ReportToolStripMenuItem.DropDownItems.Add(mm)
            For Each c In _carrierServices
                mm = New ToolStripMenuItem(DropOffReportText & c.Name, Nothing, AddressOf DropOffReportAllToolStripMenuItem_Click)
                Me.ReportToolStripMenuItem.DropDownItems.Add(mm)
            Next
            Me.ResumeLayout()
        Catch ex As Exception
            ErrorHandler.ShowError(ex, System.Reflection.MethodBase.GetCurrentMethod)
        End Try
    End Sub

    ''' <summary>
    ''' Routine that creates the Carrier options based on what carriers we have in the database.
    ''' </summary>
    ''' <remarks>
    ''' uses carrierTbl
    ''' called from FormDropOff_Load
    ''' </remarks>
    Private Sub CreateCarrierButtons()
        ' Buttons are stacked down one column starting at (12,21). Each is 55 high with a 4 gap,
        ' so the tops are 21, 80, 139, 198 and 257. A sixth counted carrier shows an error and
        ' stops the loop. The carrier named "FDG" is skipped before counting, so it never uses one
        ' of the five slots.
        Try
            Me.gbCarrier.Visible = False
            Me.SuspendLayout()
            Dim buttonCount As Short = 0
            Dim buttonLeft As Short = 12
            Dim buttonTop As Short = 21
            Dim spaceBetween As Short = 4
            Dim buttonSize As New Size(60, 55)
            Dim buttonLocation As New Point(buttonLeft, buttonTop)
            For Each c As Carrier In _carrierServices
                If c.Name = "FDG" Then
                    'goFedEx buttons are created dynamically in ReSourceGoFedEx.dll, so we skip this step.
                    Continue For
                End If
                buttonCount += 1
                If buttonCount > 5 Then
                    ErrorHandler.ShowError("Program error - not enough space to show carrier " & c.Name & " on the screen.", System.Reflection.MethodBase.GetCurrentMethod)
                    Exit For
                End If
                Dim rb As New RadioButton
                rb.Appearance = Appearance.Button
                rb.AutoSize = False
                rb.TextAlign = ContentAlignment.MiddleCenter
                rb.BackColor = ButtonNormalBackColor
                rb.Location = buttonLocation
                rb.Size = buttonSize
                rb.Text = c.Name
                buttonLocation = New Point(buttonLeft, rb.Location.Y + rb.Size.Height + spaceBetween)
                AddHandler rb.CheckedChanged, AddressOf CarrierCheckedChanged
                Me.gbCarrier.Controls.Add(rb)
                rb.BringToFront()
            Next
            ' After all buttons are added, the group is passed through
            ' ControlSetupActions.disableSelected before it is shown.
            Me.RecursivelyProcessControls(gbCarrier, ControlSetupActions.disableSelected)
            Me.gbCarrier.Visible = True
            Me.ResumeLayout()
        Catch ex As Exception
            ErrorHandler.ShowError(ex, System.Reflection.MethodBase.GetCurrentMethod)
        End Try
    End Sub

    ''' <summary>
    ''' Routine that creates the buttons for Service based on what carrier is available.
    ''' </summary>
    ''' <param name="CarrierBtn">Identifies the radio button that was selected in the Carriers group box.</param>
    ''' <remarks>
    ''' uses servicesTbl
    ''' Called from CarrierCheckedChanged
    ''' </remarks>
    Private Sub CreateServiceButtons(ByVal carrierBtn As RadioButton)
        Try
            Me.SuspendLayout()
            Me.gbService.Visible = False
            ' Disposing a control removes it from its parent's Controls. Walking backwards keeps
            ' the remaining indexes valid while old buttons are removed.
            For oldIndex As Integer = Me.gbService.Controls.Count - 1 To 0 Step -1
                Me.gbService.Controls(oldIndex).Dispose()
            Next
            Me.gbService.Controls.Clear()
            Dim buttonLeft As Short = 12
            Dim buttonTop As Short = 21
            Dim spaceBetween As Short = 4
            Dim buttonSize As New Size(60, 55)
            Dim buttonLocation As New Point(buttonLeft, buttonTop)
            Dim c As Carrier = Nothing
            Dim i As Short = 0
            ' The carrier is matched by the clicked button's text. If no carrier has that name, c
            ' stays Nothing and reading c.Services raises an error, which the catch reports.
            c = Carrier.GetByName(Me._carrierServices, carrierBtn.Text)
            For Each s As Service In c.Services
                i += 1
                ' The same five-slot limit and vertical layout as the carrier buttons apply. A
                ' sixth service shows an error and is left out.
                If i > 5 Then
                    ErrorHandler.ShowError("Program error - not enough space to show service " & s.ButtonName & " on the screen.", System.Reflection.MethodBase.GetCurrentMethod)
                    Exit For
                End If
                Dim rb As New RadioButton
                rb.Appearance = Appearance.Button
                rb.AutoSize = False
                rb.TextAlign = ContentAlignment.MiddleCenter
                rb.BackColor = ButtonNormalBackColor
                rb.Location = buttonLocation
                rb.Size = buttonSize
                rb.Text = s.ButtonName
                buttonLocation = New Point(buttonLeft, rb.Location.Y + rb.Size.Height + spaceBetween)
                Me.gbService.Controls.Add(rb)
                rb.BringToFront()
                AddHandler rb.CheckedChanged, AddressOf ServiceCheckedChanged
            Next
            ' New service buttons get the same disableSelected pass as the carrier buttons before
            ' the group becomes visible.
            Me.RecursivelyProcessControls(gbService, ControlSetupActions.disableSelected)
            Me.gbService.Visible = True
            Me.ResumeLayout()
        Catch ex As Exception
            ErrorHandler.ShowError(ex, System.Reflection.MethodBase.GetCurrentMethod)
        End Try
    End Sub
#End Region
End Class
