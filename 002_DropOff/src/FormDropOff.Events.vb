' Event handlers and helpers for a package drop-off and receiving screen. The filter checkboxes
' reload the package grid. A click on the reported-to-carrier cell writes the flipped value to the
' database before the grid shows it. The package-type, customer-selection and Add controls share
' form-level flags (CODHandled, EatKeyUp, OnCustLookup, EnterAddOkay) that decide when a prompt,
' lookup or add runs. MarkReported flags a carrier's unreported packages dated up to its latest
' manifest. ValidateDataEntry collects rule breaks into validationIssues, colours the Add button
' and returns the broken-rule text.
Imports POS
Imports System.Data.Odbc
Imports ReSource
Imports ReSource.Communication
Imports ReSource.Utility
Imports ReSource.Interfaces
Imports ReSource.UserInterface

Partial Public Class FormDropOff
    Inherits ReSourceForms.BaseForms.BasePOSForm


#Region "Events"

    Private Sub chkAllDates_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAllDates.CheckedChanged
        ' With "all dates" checked, the range pickers are disabled because the date range no
        ' longer applies; the grid is reloaded either way.
        dtShowFrom.Enabled = Not chkAllDates.Checked
        dtShowTo.Enabled = Not chkAllDates.Checked
        FillDataGridView()
    End Sub

    Private Sub chkPickedUp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPickedUp.CheckedChanged
        Try
            ' Visibility is toggled before the reload, so the grid is refilled with the new
            ' picked-up setting already in place.
            ToggleVisible()
            FillDataGridView()
        Catch ex As Exception
            Call ErrorHandler.ShowError(ex, System.Reflection.MethodBase.GetCurrentMethod())
        End Try
    End Sub

    Private Sub btnUpsLink_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpsLink.Click
        Try
            ' The UPS carrier is looked up by name in _carrierServices, and its drop-off report
            ' link is handed to the shell. That opens the link with whatever program the system
            ' has for it.
            System.Diagnostics.Process.Start(Carrier.GetByName(_carrierServices, "UPS").LinkToReportDropoff)
        Catch ex As Exception
            Call ErrorHandler.ShowError(ex, System.Reflection.MethodBase.GetCurrentMethod())
        End Try
    End Sub

    ' Save the state of the "Reported To Carrier" checkbox when the user clicks it.
    Private Sub DataGridView1_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        Try
            Dim dataGrid As DataGridView = CType(sender, DataGridView)

            ' CurrentCell is read only when the grid has rows, and only for a click on a cell (a
            ' header click has row index -1 and leaves the current cell as it was).
            If dataGrid.Rows.Count > 0 And e.RowIndex >= 0 Then
                Dim rowIndex As Integer = dataGrid.CurrentCell.RowIndex
                Dim colIndex As Short = dataGrid.CurrentCell.ColumnIndex

                ' Only the reported-to-carrier column is persisted; clicks on any other column
                ' change nothing.
                If dataGrid.Columns(colIndex).Name = "colReportedToCarrier" Then
                    ' A fresh package object is used as an update vehicle. The update command
                    ' covers only ReportedToCarrier and ID, so no other stored column can be
                    ' changed from this click.
                    Dim droppedPackage As New DropOffPackage()
                    Dim updateFields As New List(Of DBField)
                    updateFields.Add(droppedPackage.GetDbFieldByName("ReportedToCarrier"))
                    updateFields.Add(droppedPackage.GetDbFieldByName("ID"))
                    droppedPackage.Adapter.UpdateCommand = droppedPackage.CreateUpdateCommand(updateFields)
                    Dim theRow As DataGridViewRow = DataGridView1.Rows(rowIndex)
                    ' The package is identified by the hidden package ID cell of the clicked row,
                    ' not by grid position.
                    droppedPackage.ID = theRow.Cells("colPackageID").Value
                    'remember "ReportedToCarrier" means "NOT shipped", so invert here
                    droppedPackage.ReportedToCarrier = Not CType(dataGrid.CurrentCell.Value, Boolean)
                    ' An empty result string means success; any other text is the error message
                    ' shown to the user.
                    Dim result As String = droppedPackage.Update()
                    If result = "" Then
                        'all ok
                        dataGrid.CurrentCell.Value = Not CType(dataGrid.CurrentCell.Value, Boolean)
                    Else
                        'signal error
                        POSMessageBox("Unable to update package - " & result, "Unable to update package", MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
                    End If
                End If
            End If
        Catch ex As Exception
            Call ErrorHandler.ShowError(ex, System.Reflection.MethodBase.GetCurrentMethod())
        End Try
    End Sub

    Private Sub dataGridView_CellMouseEnter(ByVal sender As System.Object, ByVal location As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellMouseEnter
        mouseLocation = location
    End Sub

    Private Sub chkHeavy_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkHeavy.CheckedChanged

    End Sub

    Private Sub txtShipperNum_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtShipperNum.TextChanged
        Try
        Catch ex As Exception
            Call ErrorHandler.ShowError(ex, System.Reflection.MethodBase.GetCurrentMethod())
        End Try
    End Sub

    Private Sub cmbReceivedPackageType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbReceivedPackageType.SelectedIndexChanged
        ' Any new selection clears the flag, so the next Leave prompts for a COD amount again if
        ' COD is chosen.
        CODHandled = False
    End Sub

    Private Sub cmbReceivedPackageType_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbReceivedPackageType.Leave
        ' The prompt is skipped on Leave when a Click already handled the COD entry, which avoids
        ' asking twice.
        If CODHandled = False Then ProcessPackageTypeChange()
    End Sub

    Private Sub cmbReceivedPackageType_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbReceivedPackageType.Click
        CODHandled = False
        ProcessPackageTypeChange()
    End Sub

    ''' <summary>
    ''' The text comparison ignores case, so "cod" or "Cod" also opens the amount dialog. Other
    ''' package types do nothing here.
    ''' </summary>
    Private Sub ProcessPackageTypeChange()
        Try
            If cmbReceivedPackageType.Text.ToUpper = "COD" Then
                Dim Dlg As New FormGetCODAmount
                Dlg.ShowDialog()
                If Dlg.DialogResult = System.Windows.Forms.DialogResult.OK Then
                    _CODAmount = Dlg.CODAmount
                    ' Marking the COD entry as handled stops the following Leave from reopening
                    ' the dialog.
                    CODHandled = True
                Else
                    EatKeyUp = True
                    ' Cancelling reverts to the first list entry. That change fires
                    ' SelectedIndexChanged, which clears CODHandled again. The later Leave then
                    ' prompts only if the first entry is itself COD.
                    cmbReceivedPackageType.SelectedIndex = 0
                End If
            End If
        Catch ex As Exception
            Call ErrorHandler.ShowError(ex, System.Reflection.MethodBase.GetCurrentMethod())
        End Try
    End Sub

    Private Sub btnUnselectPackages_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnselectPackages.Click
        Try
            For Each dgvr As DataGridViewRow In DataGridView1.SelectedRows
                dgvr.Selected = False
            Next
            ' Focus goes back to the tracking number for the next scan, except while a customer
            ' lookup is in progress (OnCustLookup = 1).
            If OnCustLookup <> 1 Then
                txtTrackingNum.Focus()
            End If
        Catch ex As Exception
            Call ErrorHandler.ShowError(ex, System.Reflection.MethodBase.GetCurrentMethod())
        End Try
    End Sub

    ' Don't really need this anymore, but leave here for now.
    Private Sub btnSelectCust_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectCust.Click
    End Sub

    Private Sub btnSelectCust_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btnSelectCust.KeyUp
        Try
            If OnCustLookup <> 1 Then
                ' A key release starts the customer lookup unless one is already running. Focus
                ' then moves on to the next control in tab order.
                GetCustomerFromPOS()
                SelectNextControl(btnSelectCust, True, True, True, True)
            End If
        Catch ex As Exception
            Call ErrorHandler.ShowError(ex, System.Reflection.MethodBase.GetCurrentMethod())
        End Try
    End Sub

    Private Sub btnSelectCust_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnSelectCust.MouseUp
        Try
            If OnCustLookup <> 1 Then
                If e.Button() = Windows.Forms.MouseButtons.Left Then
                    ' A left click clears the current customer to "0" so a new one can be picked,
                    ' and keeps the old one for restoring. DoEvents lets the form process pending
                    ' UI messages before the lookup starts.
                    _prevCustID = _custID       ' remember customer previously on form, if any
                    _custID = "0"            ' allow user to choose another customer
                    CurrentCustomer = _custID
                    Application.DoEvents()
                    GetCustomerFromPOS()
                Else
                    If _prevCustID <> 0 Then    ' if no customer currently selected, restore to last one previously on form
                        _custID = _prevCustID
                        CurrentCustomer = _custID
                        SetUpCustomer(_prevCustID)  ' Re-set info for last customer chosen
                    End If
                End If
                SelectNextControl(btnSelectCust, True, True, True, True)
            End If
        Catch ex As Exception
            Call ErrorHandler.ShowError(ex, System.Reflection.MethodBase.GetCurrentMethod())
        End Try
    End Sub

    Private Sub btnAdd_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles btnAdd.PreviewKeyDown
        Try
            ' The flag records that a key went down while the Add button had focus. A key released
            ' here after being pressed on another control (for example Enter in the previous
            ' field) therefore does not add a package.
            EnterAddOkay = 1
        Catch ex As Exception
            Call ErrorHandler.ShowError(ex, System.Reflection.MethodBase.GetCurrentMethod())
        End Try
    End Sub

    ''' <summary>
    ''' Adding is driven by MouseClick and KeyUp instead, so one keyboard press does not run
    ''' ProcessAdd twice.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        'Do Nothing
    End Sub

    Private Sub btnAdd_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnAdd.MouseClick
        Try
            ProcessAdd()
        Catch ex As Exception
            Call ErrorHandler.ShowError(ex, System.Reflection.MethodBase.GetCurrentMethod())
        End Try
    End Sub

    Private Sub btnAdd_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btnAdd.KeyUp
        Try
            If EnterAddOkay = 1 Then
                EnterAddOkay = 0
                ' The flag is cleared before adding, so each key press adds at most once.
                ProcessAdd()
            End If
        Catch ex As Exception
            Call ErrorHandler.ShowError(ex, System.Reflection.MethodBase.GetCurrentMethod())
        End Try
    End Sub

#End Region

#Region "Functions"

    Public Sub UpdateCarrierPickedUpPackages(ByVal carrierName As String)
        Try
            Dim packageCount As Integer = 0
            ' The carrier ID comes from the display name, looked up before the name is rewritten
            ' for the manifest lookup.
            Dim packageCarrierID As Integer = Carrier.GetByName(_carrierServices, carrierName).ID

            'HACK ALERT!
            If carrierName.ToUpper = "FEDEX" Then
                ' The manifest lookup uses "FEDX" for this carrier, and MarkReported also tests
                ' for that spelling.
                carrierName = "FEDX"
            End If

            ' A service ID of 0 adds no service filter, so every unreported package of the carrier
            ' up to the manifest date is flagged.
            MarkReported(carrierName, packageCarrierID, 0)
        Catch ex As Exception
            Call ErrorHandler.ShowError(ex, System.Reflection.MethodBase.GetCurrentMethod())
        End Try
    End Sub

    Public Function MarkReported(ByVal manifestCarrierName As String, ByVal carrierID As Integer, ByVal serviceID As Integer) As Integer
        Dim retval As Integer = 0
        Dim cmd As OdbcCommand = Nothing
        Try
            Dim p As New DropOffPackage

            ' The connection is closed while the manifest date is read and reopened afterwards for
            ' the update.
            conn.Close()
            Dim manifestDate As Date = Manifest.GetLatestDate(manifestCarrierName)

            conn.Open()
            ' Dates earlier than 1900 (for example an empty date when no manifest exists) are
            ' raised to 01/01/1900, which keeps the SQL date literal within a usable range.
            If manifestDate < CType("01/01/1900", Date) Then manifestDate = CType("01/01/1900", Date)
            ' The # delimiters mark a date literal, and the invariant culture gives it a fixed
            ' month/day/year form whatever the machine's locale.
            Dim sql As String = "UPDATE " & p.TableName & vbNewLine & _
                                "SET ReportedToCarrier = 1 " & vbNewLine & _
                                "WHERE Carrier = " & carrierID.ToString & vbNewLine & _
                                "AND [Date] <= #" & manifestDate.ToString(Globalization.CultureInfo.InvariantCulture) & _
                                "#" & vbNewLine & _
                                "AND ReportedToCarrier = False "

            ' Example with serviceID 3: for "fedx" the filter is "Service <> 3", which flags every
            ' other service; for any other carrier it is "Service = 3". The carrier-name
            ' comparison ignores case.
            If serviceID > 0 Then
                If manifestCarrierName.ToLower = "fedx" Then
                    sql &= " AND Service <> " + serviceID.ToString
                Else
                    sql &= " AND Service = " + serviceID.ToString
                End If
            End If
            cmd = New OdbcCommand(sql, conn)
            ' The returned value is the number of rows updated. It stays 0 if anything throws.
            retval = cmd.ExecuteNonQuery
            cmd.Dispose()
        Catch ex As Exception
            Call ErrorHandler.ShowError(ex, System.Reflection.MethodBase.GetCurrentMethod())
        Finally
            If Not cmd Is Nothing Then cmd.Dispose()
        End Try
        Return retval
    End Function

    Private Function ValidateDataEntry() As String
        Try
            ' If no customer, shipper number, tracking number or carrier has been entered, the
            ' method returns at once. In that case the issue list, the Add button colour and the
            ' tooltip keep their previous state.
            If _custID = 0 And txtShipperNum.Text.Length = 0 _
            And txtTrackingNum.Text.Length = 0 And GetSelectedRadioButton(gbCarrier) = "" Then
                'do not post a message if none of the minimally necessary data has even been entered
                Return ""
            End If
            validationIssues.Clear()
            ' A valid tracking number has at least 5 characters and at most TRACKNUMSIZE. For
            ' example, 4 characters fails the first check.
            If txtTrackingNum.Text.Length < 5 Then
                validationIssues.Add(New ReSource.Common.ValidationIssue("Tracking number not entered or too short"))
            End If
            If txtTrackingNum.Text.Length > DropOffReceivingPackage.TRACKNUMSIZE Then
                validationIssues.Add(New ReSource.Common.ValidationIssue("Tracking number too long - maximum length = " & DropOffReceivingPackage.TRACKNUMSIZE.ToString))
            End If
            If GetSelectedRadioButton(gbCarrier).Length = 0 Then
                validationIssues.Add(New ReSource.Common.ValidationIssue("Carrier not selected"))
            End If
            ' Drop-off needs a service. Receiving needs a customer, plus a mailbox choice when the
            ' customer has more than one.
            If radDropOff.Checked = True Then
                If GetSelectedRadioButton(gbService).Length = 0 Then
                    validationIssues.Add(New ReSource.Common.ValidationIssue("Service not selected for Drop Off"))
                End If
            Else
                If _custID = 0 Then
                    validationIssues.Add(New ReSource.Common.ValidationIssue("Customer not selected for Receiving"))
                End If
                If DidntSelectMailbox = True Then
                    validationIssues.Add(New ReSource.Common.ValidationIssue("Select mailbox for customer with more than one mailbox"))
                End If
            End If
            ' The comparison ignores case and surrounding spaces. A blank shipper number never
            ' matches the store's own number.
            If POSSetup.FoundUPSShipNo.ToUpper.Trim = txtShipperNum.Text.ToUpper.Trim And txtShipperNum.Text.ToUpper.Trim <> "" Then
                validationIssues.Add(New ReSource.Common.ValidationIssue("You cannot enter packages bearing your own shipper number on this screen"))
            End If

            If validationIssues.Count > 0 Then
                ' The Enter-key colour signals that the entry is ready to add. Any open issue
                ' keeps the normal colour.
                btnAdd.BackColor = ButtonNormalBackColor
            Else
                btnAdd.BackColor = ButtonEnterKeyColor
            End If
            ToolTip1.SetToolTip(btnAdd, validationIssues.GetBrokenRulesText)
            Return validationIssues.GetBrokenRulesText
        Catch ex As Exception
            Call ErrorHandler.ShowError(ex, System.Reflection.MethodBase.GetCurrentMethod())
            ' On an exception, the issues gathered before the failure are still returned.
            Return validationIssues.GetBrokenRulesText
        End Try
    End Function

#End Region

End Class
