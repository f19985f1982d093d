Imports System.Data.Odbc
Imports System.Text
Imports POS
Imports ReSource
Imports ReSource.Communication
Imports ReSourceForms
Imports ReSourceForms.BaseForms
Imports ReSourcePOS
Imports System.Reflection

Public Class FormDropoffSetup : Inherits BaseForms.BaseSaveCancel
#Region "Setup/Load of window"
    ''' <summary>
    ''' Start-up order matters here. The global POS setup must supply a data path before the shared
    ''' ODBC settings (path, franchise, origin) are set. Those settings must be in place before
    ''' tables are verified or any carrier, service or setup data is read.
    ''' </summary>
    Private Sub FormDropoffSetup_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Dim errmsg As String = "POS Package DropOff/Receiving Setup is unable to communicate with POS - processing cannot continue."
        Try
            POSSetup = POSSetup.ReturnGlobal
            If POSSetup.Datapath Is Nothing Then Throw New Exception(errmsg)

            ' A trailing backslash is appended so the shared ODBC class gets a folder path it can
            ' join file names onto.
            BaseODBCClass.ServerDataPath = POSSetup.Datapath & "\"
            BaseODBCClass.Franchise = POSStuff.POSFranchise
            BaseODBCClass.Origin = POSStuff.POSOrigin

            DropOffCom.VerifyTables()
            setup = New DropOffReceivingSetup()

            CreateDGV()
            GetNonDGVData()
            ' SelectionChangeCommitted only fires on user action, so it is called here by hand to
            ' load the services of the carrier selected when binding finished.
            cmbCarrier_SelectionChangeCommitted(cmbCarrier, Nothing)

            Base_Form.RemoveSelectAllOnFocus(txtUPSLocation) 'stops from selecting all when getting focus
            Base_Form.RemoveSelectAllOnFocus(txtPickupDisclaimer)
            detailsDataGridView.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
            detailsDataGridView.ClearSelection()
            ' Filling the controls above can flag edits, so the form is reset to unchanged, which
            ' also re-enables the carrier list.
            SetChanges(False)
        Catch ex As Exception
            ErrorHandler.ShowError(ex, MethodInfo.GetCurrentMethod)
            ' Only the communication failure closes the window, matched by its message text; any
            ' other load error is shown and the form stays open.
            If ex.Message = errmsg Then Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Binds the carrier list to the Master table sorted by ID and maps the grid columns to service
    ''' fields. The two overweight columns are hidden. detailTable starts empty and is filled per
    ''' carrier by GetDetailsForCarrier.
    ''' </summary>
    Private Sub CreateDGV()
        Try
            data = GetDataSet()
            detailTable = New DataTable
            masterBindingSource.DataSource = data
            masterBindingSource.DataMember = "Master"
            masterBindingSource.Sort = "ID"

            cmbCarrier.DataSource = masterBindingSource
            cmbCarrier.DisplayMember = "CarrierName"
            cmbCarrier.ValueMember = "ID"
            detailsDataGridView.Columns("ServiceClassName").DataPropertyName = "ServiceClassName"
            detailsDataGridView.Columns("Overweight").DataPropertyName = "Overweight"
            detailsDataGridView.Columns("Compensation").DataPropertyName = "Compensation"
            detailsDataGridView.Columns("OverweightCompensation").DataPropertyName = "OverweightCompensation"
            detailsDataGridView.Columns("Overweight").Visible = False
            detailsDataGridView.Columns("OverweightCompensation").Visible = False
        Catch ex As Exception
            ErrorHandler.ShowError(ex, MethodInfo.GetCurrentMethod)
        End Try
    End Sub

    ''' <summary>
    ''' Copies stored settings into the non-grid controls. It is used at load and again by Cancel to
    ''' throw away unsaved edits.
    ''' </summary>
    Private Sub GetNonDGVData()
        Try
            ' A franchise without UPS has no link to show; the rest of the setup still loads.
            Dim ups As DataRow() = data.Tables("Master").Select("CarrierName = 'UPS'")
            If ups.Length > 0 Then txtUPSLocation.Text = ups(0)("LinkToReportDropoff").ToString
            setup.Fill()
            txtInventoryItem.Text = setup.InvCode
            txtPickupDisclaimer.Text = setup.PackagePickupDisclaimer
            ' Any positive POSOption selects the tie-in; zero or negative selects no tie-in.
            If setup.POSOption > 0 Then
                radYesTie.Checked = True
            Else
                radNoTie.Checked = True
            End If

            ' NoticeOption 0 means send and 1 means ask; every other value, such as 2 or 5, shows
            ' as don't send.
            If setup.NoticeOption = 0 Then
                EmailNoticeOptionSend.Checked = True
            ElseIf setup.NoticeOption = 1 Then
                EmailNoticeOptionAsk.Checked = True
            Else
                EmailNoticeOptionDontSend.Checked = True
            End If
        Catch ex As Exception
            ErrorHandler.ShowError(ex, MethodInfo.GetCurrentMethod)
        End Try
    End Sub
#End Region

#Region "tables/datasets"
    ''' <summary>
    ''' connectionString is set by GetDataSet. detailDataAdapter is first made there and replaced on
    ''' each carrier change.
    ''' </summary>
    Protected connectionString As String
    Protected masterDataAdapter As OdbcDataAdapter
    Protected detailDataAdapter As OdbcDataAdapter
    Protected data As DataSet
    Protected setup As DropOffReceivingSetup
    Protected masterBindingSource As BindingSource = New BindingSource()
    Protected detailBindingSource As BindingSource = New BindingSource()
    Protected detailTable As DataTable
    ''' <summary>
    ''' Builds a DataSet with a Master table of carriers and a Detail table of their services,
    ''' joined by the MasterDetail relation. On error the message is shown and the set is returned
    ''' holding whatever tables were added so far.
    ''' </summary>
    Protected Function GetDataSet() As DataSet
        Dim carrierIDs As StringBuilder

        Dim ds As DataSet = New DataSet()
        carrierIDs = New StringBuilder
        Try
            Dim carrierInfo As Carrier = New Carrier
            Dim serviceInfo As Service = New Service
            Dim dtMaster As DataTable = New DataTable("Master")
            Dim dtDetail As DataTable = New DataTable("Detail")
            Dim cmdText As String
            connectionString = carrierInfo.ConnString
            Dim cn As OdbcConnection = New OdbcConnection(connectionString)

            ' Carriers are limited to the current franchise and origin. FDG is excluded, and so is
            ' any carrier whose ReceivingOnly flag is 1; a null flag keeps the carrier.
            cmdText = "SELECT ID, Name as CarrierName, LinkToReportDropoff from " & carrierInfo.TableName & " WHERE " & BaseODBCClass.GetFranchiseOriginWhereClause & " AND [Name] <> 'FDG' AND (Isnull(ReceivingOnly) = True OR ReceivingOnly  <> 1) ORDER BY ID"
            masterDataAdapter = New Odbc.OdbcDataAdapter(cmdText, cn)
            masterDataAdapter.Fill(dtMaster)
            ' Collects the carrier IDs as a comma list for the IN clause, e.g. rows 3 and 5 give
            ' "3,5,".
            For Each dr As DataRow In dtMaster.Rows
                carrierIDs.Append(dr.Item("ID").ToString & ",")
            Next
            ' With no carrier rows the list is just NULL, which matches no service.
            If carrierIDs.Length = 0 Then carrierIDs.Append("NULL,")
            ' Drops the trailing comma, so "3,5," becomes "3,5" and "NULL," becomes "NULL".
            carrierIDs.Remove(carrierIDs.Length - 1, 1)
            cmdText = "SELECT ID, CarrierID, ServiceClassName, Overweight,  Compensation, OverweightCompensation FROM " & serviceInfo.TableName & " WHERE CarrierID IN (" & carrierIDs.ToString & ")"
            detailDataAdapter = New Odbc.OdbcDataAdapter(cmdText, cn)
            detailDataAdapter.Fill(dtDetail)
            ds.Tables.Add(dtMaster)
            ds.Tables.Add(dtDetail)
            ' Because Detail was queried with exactly the Master IDs, every service's CarrierID
            ' has a parent row when the relation is added.
            ds.Relations.Add("MasterDetail", dtMaster.Columns.Item("ID"), dtDetail.Columns.Item("CarrierID"))
        Catch ex As Exception
            ErrorHandler.ShowError(ex, MethodInfo.GetCurrentMethod)
        End Try
        Return ds
    End Function
#End Region

#Region "Save/Cancel"
    'needed for Dropoff Tieins, receiving tieins, setup, disclaimers
    Dim POSSetup As POSSetupCls = New POSSetupClsClass
    Dim POSStuff As APICls = New APIClsClass()

    ''' <summary>
    ''' Uses And rather than AndAlso, so the setup is saved even when the grid save fails. The
    ''' result is True only when both succeed, and the default False is returned if an exception
    ''' escapes.
    ''' </summary>
    Protected Overrides Function Save() As Boolean
        Try
            Return SaveDataWindow() And SaveSetup()
        Catch ex As Exception
            ErrorHandler.ShowError(ex, MethodInfo.GetCurrentMethod)
        End Try
    End Function

    ''' <summary>
    ''' Writes edited service rows back one by one through an update command limited to the three
    ''' compensation fields, keyed by ID. Returns False if any step throws.
    ''' </summary>
    Private Function SaveDataWindow() As Boolean
        Dim success As Boolean = True
        Dim cmd As OdbcCommand = Nothing

        Try
            success = True
            Dim cmdText As String
            Dim arr As List(Of DBField) = New List(Of DBField)
            Dim serviceInfo As Service = New Service
            Dim carrierInfo As Carrier = New Carrier
            arr.Add(serviceInfo.GetDbFieldByName("Overweight"))
            arr.Add(serviceInfo.GetDbFieldByName("Compensation"))
            arr.Add(serviceInfo.GetDbFieldByName("OverweightCompensation"))
            arr.Add(serviceInfo.GetDbFieldByName("ID"))
            serviceInfo.Adapter.UpdateCommand = serviceInfo.CreateUpdateCommand(arr)
            For Each dr As DataRow In detailTable.Rows
                ' Only rows the user changed are written. Null cells are stored as 0.
                If dr.RowState = DataRowState.Modified Then
                    serviceInfo.FillByID(dr.Item("ID"), serviceInfo.Adapter.SelectCommand.Connection)
                    serviceInfo.Overweight = IIf(IsDBNull(dr.Item("Overweight")), 0, dr.Item("Overweight"))
                    serviceInfo.Compensation = IIf(IsDBNull(dr.Item("Compensation")), 0, dr.Item("Compensation"))
                    serviceInfo.OverweightCompensation = IIf(IsDBNull(dr.Item("OverweightCompensation")), 0, dr.Item("OverweightCompensation"))
                    serviceInfo.Update()
                    ' A FedEx service whose name contains "ground" (both compared
                    ' case-insensitively) also updates the FDG carrier's service whose button is
                    ' 'Ground'. Only the ID is switched; the object still carries the values just
                    ' copied, so the same three numbers are written to that row.
                    If cmbCarrier.Text.ToLower = "fedex" And serviceInfo.Name.ToLower.Contains("ground") Then
                        cmdText = "SELECT ID FROM " & serviceInfo.TableName & vbCrLf & _
                                   " WHERE CarrierID = " & vbCrLf & _
                                   "      (SELECT ID FROM " & carrierInfo.TableName & " WHERE [Name] = 'FDG')" & vbCrLf & _
                                   " AND ButtonName = 'Ground'"
                        cmd = New OdbcCommand(cmdText, serviceInfo.Adapter.SelectCommand.Connection)
                        If cmd.Connection.State <> ConnectionState.Open Then cmd.Connection.Open()
                        ' ExecuteScalar gives the first column of the first row, i.e. the ID of
                        ' the matching FDG Ground service.
                        serviceInfo.ID = cmd.ExecuteScalar
                        serviceInfo.Update()
                    End If
                End If
            Next

            ' Clears error marks left on rows and cells by earlier grid data errors once the save
            ' has run.
            For Each row As DataGridViewRow In detailsDataGridView.Rows
                row.ErrorText = ""
                For Each c As DataGridViewCell In row.Cells
                    c.ErrorText = ""
                Next
            Next
        Catch exc As Exception
            success = False
            ErrorHandler.ShowError(exc, MethodInfo.GetCurrentMethod)
        Finally
            ' The command reuses the service select connection, so it is closed here only when the
            ' FedEx branch opened it.
            If Not cmd Is Nothing Then cmd.Connection.Close()
        End Try
        Return success
    End Function

    ''' <summary>
    ''' Saves the global options through a new setup object using CreateUpdateCommand_ALL_ROWS with
    ''' four fields; the loaded setup field is not used. Returns False if saving throws.
    ''' </summary>
    Private Function SaveSetup() As Boolean
        Dim success As Boolean = True
        Try
            success = True
            Dim f As List(Of DBField) = New List(Of DBField)
            Dim s As DropOffReceivingSetup = New DropOffReceivingSetup
            f.Add(s.GetDbFieldByName("InvCode"))
            f.Add(s.GetDbFieldByName("POSOption"))
            f.Add(s.GetDbFieldByName("NoticeOption"))
            f.Add(s.GetDbFieldByName("PackagePickupDisclaimer"))
            s.Adapter.UpdateCommand = s.CreateUpdateCommand_ALL_ROWS(f)
            s.InvCode = txtInventoryItem.Text.Trim
            If s.InvCode = "" Then s.InvCode = " " 'prevents error -- since inventory item name is a not null field
            s.PackagePickupDisclaimer = txtPickupDisclaimer.Text
            If radYesTie.Checked Then
                s.POSOption = 1
            Else
                s.POSOption = 0
            End If
            ' Reverses the load mapping: Send is stored as 0, Ask as 1, and otherwise 2, which the
            ' loader shows as don't send.
            If EmailNoticeOptionSend.Checked Then
                s.NoticeOption = 0
            ElseIf EmailNoticeOptionAsk.Checked Then
                s.NoticeOption = 1
            Else
                s.NoticeOption = 2
            End If
            s.Update()
        Catch ex As Exception
            success = False
            ErrorHandler.ShowError(ex, MethodInfo.GetCurrentMethod)
        End Try
        Return success
    End Function

    ''' <summary>
    ''' When the save button is showing, it reloads the controls and the current carrier's services
    ''' from storage and returns False. Otherwise it returns True without touching anything.
    ''' </summary>
    Protected Overrides Function Cancel() As Boolean
        Dim result As Boolean = True
        Try
            If btnSave.Visible = True Then
                GetNonDGVData()
                GetDetailsForCarrier(cmbCarrier)
                result = False
            End If
        Catch ex As Exception
            ErrorHandler.ShowError(ex, MethodInfo.GetCurrentMethod)
        End Try
        Return result
    End Function
#End Region

#Region "utility"
    Private Sub btnCheckLink_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCheckLink.Click
        Try
            ' The link text is handed to the operating system to open with its default handler; an
            ' empty or unusable value raises and is reported.
            System.Diagnostics.Process.Start(txtUPSLocation.Text)
        Catch ex As Exception
            ErrorHandler.ShowError(ex, MethodInfo.GetCurrentMethod)
        End Try
    End Sub

    Private Sub detailsDataGridView_DataError(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles detailsDataGridView.DataError
        Try
            ' Grid conversion and validation errors go to the base form's shared handler instead
            ' of the grid's default error dialog.
            Me.HandleDGVError(sender, e)
        Catch ex As Exception
            ErrorHandler.ShowError(ex, MethodInfo.GetCurrentMethod)
        End Try
    End Sub

    ''' <summary>
    ''' Both buttons share this handler, and each selection raises it for the button losing its
    ''' check too. The Checked test makes only the newly selected one act: no tie-in disables the
    ''' inventory item box, while a tie-in enables it and moves focus there.
    ''' </summary>
    Private Sub radTie_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radNoTie.CheckedChanged, radYesTie.CheckedChanged
        Try
            If CType(sender, RadioButton).Checked Then
                If radNoTie.Checked Then
                    txtInventoryItem.Enabled = False
                Else
                    txtInventoryItem.Enabled = True
                    txtInventoryItem.Focus()
                End If
            End If
            ' Runs for both buttons on every change, so neither is left as a tab stop.
            CType(sender, RadioButton).TabStop = False ' stops bad cursor highlighting.
        Catch ex As Exception
            ErrorHandler.ShowError(ex, MethodInfo.GetCurrentMethod)
        End Try
    End Sub

    Private Sub btnSetUpReceivedMessage_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSetUpReceivedMessage.Click
        Try
            Dim messageSetup As New FormReceivingMessageSetup()
            messageSetup.ShowDialog()
            ' Re-reads the setup after the dialog closes so the setup field holds what is stored
            ' now.
            Me.setup.Fill()
        Catch ex As Exception
            ErrorHandler.ShowError(ex, MethodInfo.GetCurrentMethod)
        End Try
    End Sub

    Private Sub cmbCarrier_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCarrier.SelectionChangeCommitted
        Try
            GetDetailsForCarrier(sender)
        Catch ex As Exception
            ErrorHandler.ShowError(ex, MethodInfo.GetCurrentMethod)
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the grid contents with the services of the selected carrier, then hides the key
    ''' columns and any column beyond display index 6. Loading is marked as unchanged.
    ''' </summary>
    Private Sub GetDetailsForCarrier(ByVal cmb As ComboBox)
        Try
            detailTable.Clear()
            Dim serviceInfo As Service = New Service
            Dim cn As OdbcConnection = New OdbcConnection(serviceInfo.ConnString)
            Dim cmdText As String = "SELECT ID, CarrierID, ServiceClassName, Overweight, Compensation, OverweightCompensation " & vbCrLf & _
                                    " FROM " & serviceInfo.TableName & vbCrLf & _
                                    " WHERE CarrierID = " & CType(cmbCarrier.SelectedItem, DataRowView).Item(0).ToString
            detailDataAdapter = New OdbcDataAdapter(cmdText, cn)
            detailDataAdapter.Fill(detailTable)
            detailsDataGridView.DataSource = detailTable
            For Each col As DataGridViewColumn In detailsDataGridView.Columns
                ' Name matching hides both ID and CarrierID, and would hide any other column whose
                ' name contains "ID".
                If col.Name.Contains("ID") Then col.Visible = False
            Next
            For Each col As DataGridViewColumn In detailsDataGridView.Columns
                If col.DisplayIndex > 6 Then col.Visible = False 'after the overweight comp col, don't show the rest
            Next
            Me.SetChanges(False)
        Catch ex As Exception
            ErrorHandler.ShowError(ex, MethodInfo.GetCurrentMethod)
        End Try
    End Sub

    ''' <summary>
    ''' While edits are pending the carrier list is locked and a notice shown. The grid holds one
    ''' carrier's rows at a time, so switching carriers would discard them before SaveDataWindow
    ''' walks detailTable.
    ''' </summary>
    Protected Overrides Sub SetChanges(ByVal changed As Boolean)
        Try
            MyBase.SetChanges(changed)
            lblNoChangeCarrier.Visible = changed
            cmbCarrier.Enabled = Not changed
        Catch ex As Exception
            ErrorHandler.ShowError(ex, MethodInfo.GetCurrentMethod)
        End Try
    End Sub
#End Region

End Class
