#Region " Option Statements "

Option Explicit On

#End Region

#Region " Imports statements "

Imports System.IO
Imports System.Reflection
Imports ReSource.Common
Imports System.Drawing.Printing
Imports ReSource.Communication
Imports ReSourcePOS.Constants
Imports ReSourceForms
Imports ReSourceForms.BaseForms
Imports System.Data.Odbc
Imports Microsoft.Win32
Imports ReSource.Reports
Imports System.Text

#End Region

Partial Public Class FormDropOff
    Inherits ReSourceForms.BaseForms.BasePOSForm


#Region "Declarations"

    ' Private declarations:
    ' validationIssues stores items which require some kind of data entry action by the user
    Private validationIssues As New ValidationIssuesList
    ' POSSetup: Setup object for the current POS
    Private POSSetup As New ReSourcePOS.POSSetupCls
    Private POSStuff As New ReSourcePOS.APICls
    'Shipping Setup 
    Private ShipSetup As New ReSourcePOS.ShipSetupCls

    Private takingShortCut As Boolean = False

    Private colTitles As New System.Collections.ObjectModel.Collection(Of String)

    Private customer As New ReSourcePOS.CustInfoCls

    Dim OnCustLookup As Int32 = 0
    Dim IsProcessingLeaving As Int32 = 0
    Dim EnterAddOkay As Integer = 0

#End Region

    Public Sub New()
        Try
            InitializeComponent()
            Me.ShipSetup = Me.ShipSetup.ReturnGlobal
        Catch ex As Exception
            ErrorHandler.ShowError(ex, MethodBase.GetCurrentMethod)
        End Try
    End Sub

    Private Sub FillDataGridView()

        Dim rdr As SafeDataReader = Nothing
        Dim i As Int32 = 0
        Dim curRow, curX, curY As Int32
        Dim custID As Int32
        Dim filter As String = ""
        Dim pkg As DropOffReceivingPackage
        Dim notes As String = ""
        Dim packageType As Int32
        Dim receivedPackageType As String
        Dim mailbox As String = ""

        Try

            ' Make sure we're setup to update a dropoff or receiving
            If Not DataGridView1.Columns.Contains("colHasNote") Or Not (radDropOff.Checked Or radReceiving.Checked) Then Exit Sub
            ' Save the current location in DGV1
            GetCurrentDGVLocation(DataGridView1, curX, curY, curRow)
            ' Clear the DGV
            DataGridView1.Rows.Clear()
            ' Figure out which database object to use - either drop offs or receiving
            ' Note that if we use receiving, then we also set notes, since receiving packages are the only ones that need notes.
            ' Also if we use recieving then we have decided which (if either) of the picked up options to set.
            If Me.radDropOff.Checked Then
                pkg = New DropOffPackage
            Else
                pkg = New ReceivingPackage
                ' Concatenating a Boolean yields "PickedUp = True" or "PickedUp = False". Drop-off
                ' mode leaves the filter empty.
                filter = " PickedUp = " & chkPickedUp.Checked

            ' Set up some stuff if we're dealing with receiving packages:
                ' the status filter
                If System.IO.File.Exists(notesFile) And radReceiving.Checked Then
                    ' notes file is a utf8 file that constains the tracking numbers of each package that has a note
                    ' copy the notes file into a string variable in memory, for quick access when building the list of receiving items
                    notes = File.ReadAllText(notesFile).ToLower
                End If
            End If


            ' Set up which items to receive based on the date selection criteria
            If Me.chkAllDates.Checked = True Then
                ' If all dates
                ' PickedUp is bool, so convert it to an SQL boolean
                rdr = pkg.GetFromDb(conn, "", filter, Nothing, Nothing)
            Else
                ' A range other than today-to-today passes both bounds. Today alone passes only
                ' the start date, with Nothing as the end.
                If Me.dtShowFrom.Value <> Date.Today Or Me.dtShowTo.Value <> Date.Today Then
                    ' if we're looking for today only, dates we don't need a begin parameter. If we're looking for any other day, we'll need a begin parameter.
                    rdr = pkg.GetFromDb(conn, "", filter, Me.dtShowFrom.Value, Me.dtShowTo.Value)
                Else
                    ' if we're looking for today only, dates we don't need a begin parameter.
                    rdr = pkg.GetFromDb(conn, "", filter, Me.dtShowFrom.Value, Nothing)
                End If
            End If
            ' Begin to fill the datagrid view
            Do While rdr.Read
                Dim dgrFilling As New DataGridViewRow
                dgrFilling.CreateCells(Me.DataGridView1)
                ' Cell positions come from colTitles, so it must list the grid's column names in
                ' the grid's column order. A name that is missing gives -1, and that cell
                ' assignment throws.
                dgrFilling.Cells(colTitles.IndexOf("colPackageID")).Value = rdr.GetInt32("ID").ToString.Trim
                dgrFilling.Cells(colTitles.IndexOf("colCarrier")).Value = rdr.GetString("CarrierName").Trim
                dgrFilling.Cells(colTitles.IndexOf("colService")).Value = rdr.GetString("ServiceClassName").Trim
                dgrFilling.Cells(colTitles.IndexOf("colTrackNo")).Value = rdr.GetString("TrackNo").Trim
                custID = rdr.GetInt32("CustomerID")
                If custID > 0 Then
                    ' One shared customer object is reloaded for every row. A customer ID of 0 or
                    ' less leaves the name and company cells empty.
                    Me.customer.Load(rdr.GetInt32("CustomerID"), 1)
                    dgrFilling.Cells(colTitles.IndexOf("colCustName")).Value = Me.customer.FullName
                    dgrFilling.Cells(colTitles.IndexOf("colCustCompany")).Value = Me.customer.Company
                End If
                dgrFilling.Cells(colTitles.IndexOf("colDateEntered")).Value = rdr.GetDateTime("DateEntered")
                ' The placeholder dates 01/01/80 and 01/01/01 are shown as a blank cell instead of
                ' a date.
                If dgrFilling.Cells(colTitles.IndexOf("colDateEntered")).Value = "01/01/80" Or dgrFilling.Cells(colTitles.IndexOf("colDateEntered")).Value = "01/01/01" Then
                    dgrFilling.Cells(colTitles.IndexOf("colDateEntered")).Value = ""
                End If

                ' Set information we have available if we're building in Receiving mode
                If Me.radReceiving.Checked Then
                    ' Find out if there is a note for this package on the notes file, and set information accordingly
                    If notes.Contains(rdr.GetString("TrackNo").ToLower) Then
                        dgrFilling.Cells(colTitles.IndexOf("colHasNote")).Value = "**"
                    Else
                        dgrFilling.Cells(colTitles.IndexOf("colHasNote")).Value = ""
                    End If

                    ' If we're looking at packages that have been picked up, then populate who picked them up and when. If not, just leave these fields blank.
                    If Me.chkPickedUp.Checked Then
                        dgrFilling.Cells(colTitles.IndexOf("colPickedUpBy")).Value = rdr.GetString("PickedUpBy")
                        dgrFilling.Cells(colTitles.IndexOf("colDatePickedUp")).Value = rdr.GetDateTime("DatePickedUp")
                        If dgrFilling.Cells(colTitles.IndexOf("colDatePickedUp")).Value = "01/01/80" Or dgrFilling.Cells(colTitles.IndexOf("colDatePickedUp")).Value = "01/01/01" Then
                            dgrFilling.Cells(colTitles.IndexOf("colDatePickedUp")).Value = ""
                        End If
                    End If
                    packageType = rdr.GetInt32("ReceivedPackageType")
                    ' Stored package types are 1-based, so type 1 maps to combo item 0. A type of
                    ' 0, or one past the item count, throws; the Catch below then ends the fill
                    ' with only the rows added so far.
                    receivedPackageType = cmbReceivedPackageType.Items(packageType - 1).code.ToString
                    dgrFilling.Cells(colTitles.IndexOf("colPackageType")).Value = receivedPackageType

                    If receivedPackageType = "COD" Then
                        ' COD rows get the amount in the current culture's currency format, e.g.
                        ' "COD ($12.50)", and the whole row turns red.
                        dgrFilling.Cells(colTitles.IndexOf("colPackageType")).Value &= " (" & rdr.GetDouble("CODAmount").ToString("C") & ")"
                        dgrFilling.DefaultCellStyle.ForeColor = Color.Red
                        'this sets the color of the row to red if it has a COD charge.
                    End If
                    mailbox = rdr.GetString("Mailbox")
                    dgrFilling.Cells(colTitles.IndexOf("colMailbox")).Value = mailbox
                Else
                    ' Set information available for DropOff Packages
                    dgrFilling.Cells(colTitles.IndexOf("colReportedToCarrier")).Value = rdr.GetBoolean("ReportedToCarrier")
                    dgrFilling.Cells(colTitles.IndexOf("colPackageWeight")).Value = rdr.GetDouble("Weight").ToString
                End If

                ' Add the completed row to the datagridview.
                DataGridView1.Rows.Add(dgrFilling)

            Loop

            ' Only show the dates if they need to see them
            Me.DataGridView1.Columns.Item("colDateEntered").Visible = (Me.chkAllDates.Checked Or _
                                                                       (Me.dtShowFrom.Value.Date <> Date.Today) _
                                                                        Or Me.dtShowTo.Value.Date <> Date.Today)
            ' Set the delete button and button tool tips on the main screen
            Me.btnDelete.Enabled = Me.DataGridView1.Rows.Count >= 1

            ' Delete and Pickup act on a selected row, so they are enabled only when the grid has
            ' at least one row.
            Me.btnPickup.Enabled = Me.DataGridView1.Rows.Count >= 1
            If Me.DataGridView1.Rows.Count < 1 Then
                Me.ToolTip1.SetToolTip(btnDelete, "There are no packages to delete.")
                Me.ToolTip1.SetToolTip(btnPickup, "There are no packages to pick up.")
            Else
                Me.ToolTip1.SetToolTip(btnDelete, "")
                Me.ToolTip1.SetToolTip(btnPickup, "Mark this package as picked up by the customer.")
            End If
            Me.ResetDGVLocation(DataGridView1, curX, curY, curRow)
        Catch ex As Exception
            ErrorHandler.ShowError(ex, MethodBase.GetCurrentMethod)
        Finally
            ' The reader is disposed here even when filling fails partway.
            If Not rdr Is Nothing Then rdr.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Validates the entry, then saves and clears the form when everything is valid.
    ''' </summary>
    Private Sub ProcessAdd()

        Try
            ' Verify Data Entry.  The class has a built in validation method
            ' Tell Save dialog to process the saving of
            ValidateDataEntry()

            If Me.validationIssues.IsAllValid Then
                ' An empty tracking number with otherwise valid data saves nothing and moves focus
                ' to the next control, so Enter behaves like Tab.
                If txtTrackingNum.Text <> "" Then

                    Save()

                    ' Reset the form for a new entry
                    ResetFields()
                Else
                    Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                End If
            Else

                BasePOSForm.POSMessageBox("Please complete data entry. " & vbNewLine & Me.validationIssues.GetBrokenRulesText, "POS Drop Off and Receiving Error", MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1)

                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
            End If

        Catch ex As Exception
            ErrorHandler.ShowError(ex, MethodBase.GetCurrentMethod)
        End Try
    End Sub

    ''' <summary>
    ''' Shows or hides the carrier/service radio buttons and widens the grid into the freed space.
    ''' </summary>
    Private Sub AllowCarrierServiceButtons(ByVal show As Boolean)
        Try

            ' control for the carrier and service radio buttons
            If show Then
                ' show the buttons
                RecursivelyProcessControls(Me.gbCarrier, Base_Form.ControlSetupActions.ctlShow)

                ' resize the datagridview
                Me.DataGridView1.Width = Me.gbCarrier.Location.X - 35

            Else
                ' hide the buttons
                RecursivelyProcessControls(Me.gbCarrier, Base_Form.ControlSetupActions.ctlHide)
                ' Hiding processes both group boxes; showing processes only gbCarrier.
                RecursivelyProcessControls(Me.gbService, Base_Form.ControlSetupActions.ctlHide)

                ' resize the datagridview
                Me.DataGridView1.Width = Me.Width - 35
            End If
        Catch ex As Exception
            ErrorHandler.ShowError(ex, MethodBase.GetCurrentMethod)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the POS customer lookup and loads the chosen customer into the form.
    ''' </summary>
    Private Sub GetCustomerFromPOS()
        Try
            Dim prodx As New ReSourcePOS.ProductLookupCLS
            If CurrentCustomer > 1 Then
                ' OnCustLookup is 1 only while the lookup dialog is open.
                OnCustLookup = 1
                _custID = prodx.NewCustomerLookup(-98, "Customer", "", 0, "")
                OnCustLookup = 0
                ' CInt throws on a non-numeric result, and the Catch below handles it. A result of
                ' 0 or less clears the name and phone.
                CurrentCustomer = CInt(_custID)
                If CDbl(_custID) > 0 Then
                    SetUpCustomer(CInt(_custID))
                Else
                    Me.txtCustName.Text = ""
                    Me.txtCustPhone.Text = ""
                End If
            Else
                OnCustLookup = 1
                _custID = prodx.NewCustomerLookup(-98, "Customer", "", 0, "")
                OnCustLookup = 0
                CurrentCustomer = CInt(_custID)
                If CDbl(_custID) > 0 Then
                    SetUpCustomer(CInt(_custID))
                Else
                    Me.txtCustName.Text = ""
                    Me.txtCustPhone.Text = ""
                End If
            End If
        Catch ex As Exception
            ErrorHandler.ShowError(ex, MethodBase.GetCurrentMethod)
        End Try
    End Sub

    Private Sub nudWeight_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudWeight.Leave
        Try
            ' Splits decimal pounds into pounds and ounces, e.g. 2.75 gives 2 lb and 12 oz.
            Me.nudPounds.Value = Decimal.Floor(Me.nudWeight.Value)
            Me.nudOunces.Value = (Me.nudWeight.Value - Me.nudPounds.Value) * 16
        Catch ex As Exception
            ErrorHandler.ShowError(ex, MethodBase.GetCurrentMethod)
        End Try
    End Sub

    Private Sub nudPoundsOunces_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudPounds.Leave, nudOunces.Leave
        Try
            ' Combines pounds and ounces into decimal pounds, e.g. 3 lb 8 oz gives 3.5.
            Dim tempWeight As Decimal = nudPounds.Value + nudOunces.Value / 16
            ' A total below nudWeight.Minimum is raised to the minimum, because setting
            ' NumericUpDown.Value outside Minimum/Maximum throws ArgumentOutOfRangeException.
            If tempWeight < nudWeight.Minimum Then
                tempWeight = nudWeight.Minimum
                Me.nudPounds.Value = Decimal.Floor(tempWeight)
                Me.nudOunces.Value = (tempWeight - Me.nudPounds.Value) * 16

            End If
            Me.nudWeight.Value = tempWeight
        Catch ex As Exception
            ErrorHandler.ShowError(ex, MethodBase.GetCurrentMethod)
        End Try
    End Sub


    Private Sub SetUpCustomer(ByVal custID As Int32)
        Try
            Me.customer.Load(_custID, 1)

            ' Email and mailbox number are loaded only for receiving, not for drop-offs.
            If Not Me.radDropOff.Checked Then
                GetCustomerEmailAndBoxNum(Me.customer)
            End If

            Me.txtCustName.Text = Me.customer.TopName
            ' Formats the first run of ten consecutive digits, e.g. 5551234567 becomes (555)
            ' 123-4567. A phone number without such a run is shown as stored.
            Me.txtCustPhone.Text = System.Text.RegularExpressions.Regex.Replace(Me.customer.BillToAddress.Phone, "(\d{3})(\d{3})(\d{4})", "($1) $2-$3")

            Me.txtCustName.Visible = True
            Me.txtCustPhone.Visible = True

            ' The name and phone are display-only, so tabbing skips them.
            Me.txtCustName.TabStop = False
            Me.txtCustPhone.TabStop = False
        Catch ex As Exception
            ErrorHandler.ShowError(ex, MethodBase.GetCurrentMethod)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a FedEx drop-off CSV for a date range, fills in customer names, and emails the file
    ''' to the contact entered in the dialog.
    ''' </summary>
    Private Sub ExportToFedExToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportToFedExToolStripMenuItem.Click
        Dim oAdapt As OdbcDataAdapter
        Dim oCmd As OdbcCommand = Nothing
        Dim acct As String = ""
        Dim saveCursor As Cursor
        Dim sSQL, ARSName As String
        Dim info() As String
        Dim dt As New System.Data.DataTable
        Dim rw As System.Data.DataRow


        ' save the current cursor
        saveCursor = Me.Cursor

        Try
            Dim fdx As New FormGetFedExInfo
            Me.ShipSetup = Me.ShipSetup.ReturnGlobal

            fdx.UserInstructions = "Please enter the beginning and ending dates and " & _
                                   "the email address of the FedEx contact."
            fdx.StoreName = Me.POSSetup.StoreAddr.name
            ' Cancel leaves before the cursor changes, so nothing has to be restored on that path.
            If fdx.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub

            ' show the wait cursor
            Me.Cursor = Cursors.WaitCursor


            ' build the fdx extract
            ARSName = """" & Me.POSSetup.StoreAddr.Addr1 & _
                IIf(Me.POSSetup.StoreAddr.Addr2.Length > 0, ", " & Me.POSSetup.StoreAddr.Addr2, "") & _
                IIf(Me.POSSetup.StoreAddr.Addr3.Length > 0, ", " & Me.POSSetup.StoreAddr.Addr3, "") & _
                Me.POSSetup.StoreAddr.CityStZIP() & """"

            ' make sure the same account number is written to all locations
            If Me.ShipSetup.FdxAcctNo.Length > 0 Then acct = "Express: " & Me.ShipSetup.FdxAcctNo
            acct = """" & acct & """"
            acct = Me.ShipSetup.FdxAcctNo & Me.ShipSetup.FDXGroundAcctNo

            info = {Me.POSSetup.StoreAddr.name, ARSName, Me.ShipSetup.FdxAcctNo}
            ' The store header and the package rows below are both written to fdx.FullFileName.
            DataFunctions.GenerateCsv(info, fdx.FullFileName, False)

            ' BETWEEN includes both end dates. Only carriers named FedEx or FDG are exported.
            ' CustomerName starts empty and is filled in per row below.
            sSQL = "Select [date] as PkgDate, '# ' + trackno as TrackingNumber, ServiceClassName, CustomerID, '' as CustomerName " & vbCrLf & _
            " from ARSPackages P " & vbCrLf & _
            " inner join ServiceClassesTbl SC on P.Service = SC.ID " & vbCrLf & _
            " where [date] between ? and ?" & vbCrLf & _
            " and carrier in (select id from arscarriers where [name] = 'FedEx' or [name] = 'FDG' )"
            ' Opens the shared connection only when it is not already open.
            If Me.conn.State <> ConnectionState.Open Then Me.conn.Open()
            oCmd = New OdbcCommand(sSQL, Me.conn)
            ' ODBC binds ? markers by position, not by name, so StartDate must be added before
            ' EndDate.
            oCmd.Parameters.Add("StartDate", OdbcType.DateTime).Value = fdx.StartDate
            oCmd.Parameters.Add("EndDate", OdbcType.DateTime).Value = fdx.EndDate
            oAdapt = New OdbcDataAdapter(oCmd)
            oAdapt.Fill(dt)

            For Each rw In dt.Rows
                ' A null or zero CustomerID leaves CustomerName empty.
                If Not IsDBNull(rw("CustomerID")) AndAlso rw("CustomerID") <> 0 Then
                    Me.customer.Load(rw("CustomerID"), 1)
                    rw("CustomerName") = Me.customer.TopNameFull
                End If
            Next
            ' CustomerID is needed only to look up names and is removed so it is not exported.
            dt.Columns.Remove("CustomerID")
            DataFunctions.GenerateCsv(dt, fdx.FullFileName, True, True)

            ' The mail goes out only after both CSV writes succeed. The file at fdx.FullFileName
            ' is the attachment.
            Me.POSStuff.SendMAPIMail("DropOff report for store " & Me.POSSetup.StoreAddr.name, _
                                    fdx.MessageText, fdx.Email, fdx.Email, fdx.FullFileName)

        Catch ex As Exception
            ErrorHandler.ShowError(ex, MethodBase.GetCurrentMethod)
        Finally
            ' restore the original cursor
            Me.Cursor = saveCursor
        End Try
    End Sub

    ''' <summary>
    ''' Reports a drop-off to DHL. Returns 1 only when the service returns status code 0, and 0 when
    ''' there is no associate ID or the service returns an error code.
    ''' </summary>
    Private Function DHLAddDropOff(ByVal package As DropOffReceivingPackage) As Integer
        Dim statusError As New DropOff.DhlReporting.StatusMessage
        Dim svc As New DropOff.DhlReporting.WebService
        Dim webAuth As New IWebAuthendication
        Dim saveCursor As Cursor
        saveCursor = Me.Cursor
        DHLAddDropOff = 0
        ' For a String, "= Nothing" is also true for "", so an empty ID reloads the global setup
        ' before the check below.
        If ShipSetup.RSAAssociateID = Nothing Then
            ShipSetup = ShipSetup.ReturnGlobal
        End If
        If Not ShipSetup.RSAAssociateID = "" Then
            txtDHLStatus.Visible = True
            txtDHLStatus.Text = ""
            svc.IWebAuthendicationHeaderValue = IWebAuthendication.AttachCredentials(ShipSetup.DHLWebPortalID, ShipSetup.DHLWebUserName, ShipSetup.DHLWebPassword)
            ' There is no Catch here, so exceptions from the service call reach the caller.
            Try
                Me.Cursor = Cursors.WaitCursor
                txtDHLStatus.Text = "Communicating with DHL, Please Wait"
                ' NumberofPackages goes through CInt, which rounds a fractional value to the
                ' nearest whole number and throws if the value does not fit an Integer.
                statusError = svc.RsaAddDropOff(ShipSetup.RSAAssociateID, ShipSetup.DHLAccountNo, package.TrackNo, CInt(package.NumberofPackages))
                Me.Cursor = saveCursor
                txtDHLStatus.Text = statusError.StatusMessage1
                If statusError.StatusCode = 0 Then
                    DHLAddDropOff = 1
                Else
                    MsgBox(statusError.StatusMessage1)
                    Exit Function
                End If
            Finally
                ' restore the original cursor
                Me.Cursor = saveCursor
            End Try
        End If
    End Function

    ''' <summary>
    ''' Removes a drop-off from DHL. Returns 1 only on status code 0; a missing associate ID, an
    ''' error code or an exception returns 0.
    ''' </summary>
    Private Function DHLDeleteDropOff(ByVal package As DropOffReceivingPackage) As Integer
        Try
            Dim statusError As New DropOff.DhlReporting.StatusMessage
            Dim svc As New DropOff.DhlReporting.WebService
            Dim webAuth As New IWebAuthendication
            Dim saveCursor As Cursor
            saveCursor = Me.Cursor
            DHLDeleteDropOff = 0
            ' An empty ID counts as Nothing here too, so the global setup is reloaded before the
            ' check.
            If ShipSetup.RSAAssociateID = Nothing Then
                ShipSetup = ShipSetup.ReturnGlobal
            End If
            If Not ShipSetup.RSAAssociateID = "" Then
                txtDHLStatus.Visible = True
                txtDHLStatus.Text = ""
                svc.IWebAuthendicationHeaderValue = IWebAuthendication.AttachCredentials(ShipSetup.DHLWebPortalID, ShipSetup.DHLWebUserName, ShipSetup.DHLWebPassword)
                txtDHLStatus.Text = "Communicating with DHL, Please Wait"
                Try
                    Me.Cursor = Cursors.WaitCursor
                    statusError = svc.RsaDeleteDropOff(ShipSetup.RSAAssociateID, ShipSetup.DHLAccountNo, package.TrackNo)
                    Me.Cursor = saveCursor
                    txtDHLStatus.Text = statusError.StatusMessage1
                    If Not statusError.StatusCode = 0 Then
                        MsgBox(statusError.StatusMessage1)
                        Exit Function
                    End If
                    DHLDeleteDropOff = 1
                Finally
                    ' restore the original cursor
                    Me.Cursor = saveCursor
                End Try
            End If
        Catch ex As Exception
            ErrorHandler.ShowError(ex, MethodBase.GetCurrentMethod)
        End Try
    End Function

End Class
