' Runs the package side of the drop-off form: the carrier and service radio buttons,
' tracking-number entry, the package grid, deleting packages, package notes and customer pickup. A
' scanned tracking number ends in a line feed, which moves focus on; leaving the box parses the
' number and checks whether it was already received. When it was, the form switches to receiving,
' refills the grid, selects the row and can go straight into pickup. Form fields carry state
' between handlers: preTrackNum and postTrackNum are added around the number on a carrier change,
' takingShortCut quiets the pickup prompt, and OnCustLookup = 1 stops focus changes.
Imports System.Data.Odbc
Imports System.Text.RegularExpressions
Imports System.Reflection
Imports System.Collections.ObjectModel
Imports ReSourceForms.BaseForms
Imports ReSource.Common
Imports ReSource.Reporting
Imports ReSource.POS
Imports ReSource.Receipts.GenericReceipt.Column
Imports ReSourceSIP
Imports ReSource.Communication
Imports ReSourcePOS
Imports Printing
Imports System.IO
Imports ReSourceForms
Imports ReSource.Receipts
Imports ReSource.Receipts.GenericReceipt
Imports System.Drawing.Printing


Partial Public Class FormDropOff
    Inherits BasePOSForm


    Private Sub CarrierCheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' This handler runs for the button being unchecked as well as the one being checked,
            ' so only the newly checked carrier rebuilds the service buttons.
            Dim btn As RadioButton = CType(sender, RadioButton)
            If btn.Checked Then
                CreateServiceButtons(btn)
                RecursivelyProcessControls(gbCarrier, Base_Form.ControlSetupActions.AllowAddAndEdit)
                ' Puts preTrackNum in front of the current text and postTrackNum after it, then
                ' clears both so a later carrier change cannot add them a second time.
                txtTrackingNum.Text = preTrackNum & txtTrackingNum.Text
                txtTrackingNum.Text &= postTrackNum
                preTrackNum = ""
                postTrackNum = ""
            End If
           
        Catch ex As Exception
            ErrorHandler.ShowError(ex, MethodInfo.GetCurrentMethod)
        End Try
    End Sub

    Private Sub ServiceCheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' Both the unchecked and the newly checked service raise this event, so only the
            ' checked one reprocesses the group; focus still moves on either call.
            Dim btn As RadioButton = CType(sender, RadioButton)
            If btn.Checked Then
                RecursivelyProcessControls(gbService, Base_Form.ControlSetupActions.AllowAddAndEdit)
            End If

            ' While OnCustLookup is 1 focus is left alone, so a customer lookup keeps the active
            ' control; otherwise the next step is the Add button.
            If OnCustLookup <> 1 Then
                Me.ActiveControl = btnAdd
                btnAdd.Focus()
            End If
        Catch ex As Exception
            ErrorHandler.ShowError(ex, MethodInfo.GetCurrentMethod())
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        Try
            ' Pending window messages are handled before the form closes.
            Application.DoEvents()
            Me.Close()

        Catch ex As Exception
            ErrorHandler.ShowError(ex, MethodBase.GetCurrentMethod)
        End Try

    End Sub

    Private Sub GetCustomerEmailAndBoxNum(ByVal Customer As CustInfoCls)
        'if there are multiple mailboxes and mailbox is self-check then pop-up to choose mailbox
        'call FormSelectMailBox - that will show list of boxes and identify whether or not I am checked in the list of boxes
        Dim ret As Boolean = True
        ' idx starts at 1, the first box, and the Count >= idx check below treats the collection
        ' as 1-based; a single-box customer always uses that box.
        Dim box As MBBoxCls = Nothing
        Dim idx As Short = 1

        ' Both results are cleared first, so a cancelled choice or an error leaves them empty
        ' rather than holding the previous customer's values.
        _MailBoxEmailAddress = ""
        _MailBoxNumber = ""

        Try
            ' Only customers with more than one mailbox get the chooser; cancelling it sets
            ' DidntSelectMailbox and returns with both results still empty.
            If Customer.MBBoxCol.Count > 1 Then
                Dim myForm As FormSelectMailbox = New FormSelectMailbox(Customer)
                myForm.ShowDialog()
                If myForm.DialogResult = Windows.Forms.DialogResult.OK Then
                    DidntSelectMailbox = False
                    idx = myForm.MailBoxIndex
                Else
                    DidntSelectMailbox = True
                End If
            Else
                DidntSelectMailbox = False
            End If

            If DidntSelectMailbox Then
                Exit Sub
            End If

            If Customer.MBBoxCol.Count >= idx Then
                box = CType(Customer.MBBoxCol.Item(idx), MBBoxCls)
                ' Option 1 means notify by email: the box's own address wins, and a blank one
                ' falls back to the customer's physical-address email. Any other option leaves the
                ' email empty, but the box number is still set.
                If box.eNotifyOfMailOption = 1 Then 'use email
                    If box.eNotifyOfMailAddress = "" Then 'then use customer default email
                        _MailBoxEmailAddress = Customer.PhysicalAddress.email
                    Else
                        _MailBoxEmailAddress = box.eNotifyOfMailAddress
                    End If
                End If
                _MailBoxNumber = box.Number
            End If
            ' Last fallback: if no email was found yet, the bill-to email is used, but only when
            ' it is not blank and PreferredContact is not 0. For example, option 0 with bill-to
            ' address set and PreferredContact 2 gives the bill-to email.
            If Trim(_MailBoxEmailAddress) = "" And Trim(Customer.BillToAddress.email) <> "" And Customer.PreferredContact <> 0 Then
                _MailBoxEmailAddress = Customer.BillToAddress.email
            End If
        Catch ex As Exception
            ErrorHandler.ShowError(ex, MethodBase.GetCurrentMethod)
            ret = False
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when the typed tracking number is already in the receiving table. In that case
    ''' it switches the form to receiving, shows from the received date, selects the package's row
    ''' and, if Pickup is visible, runs the pickup at once.
    ''' </summary>
    Private Function ProcessPreviouslyReceived() As Boolean
        Dim ret As Boolean = False
        Dim dr As SafeDataReader = Nothing
        Dim str As String
        Dim dtTimeReceived As DateTime
        Dim dtPickedUp As DateTime
        Dim cmd As OdbcCommand = Nothing
        Dim rec As New ReceivingPackage

        Try
            ' The tracking number is passed as an ODBC positional parameter (?), not built into
            ' the SQL text.
            str = "Select [Date], DatePickedUp from " & rec.TableName & " where trackno = ?"
            ' The shared connection is opened only when needed and stays open afterwards; only the
            ' reader and command are disposed in Finally.
            If conn.State <> ConnectionState.Open Then
                conn.Open()
            End If
            cmd = New OdbcCommand(str, conn)
            cmd.Parameters.AddWithValue("@trackno", txtTrackingNum.Text)
            dr = New SafeDataReader(cmd.ExecuteReader)
            If dr.Read Then
                ret = True
                dtTimeReceived = dr.GetDateTime("Date")
                dtPickedUp = dr.GetDateTime("DatePickedUp")
                Dim trackNo As String = txtTrackingNum.Text
                radReceiving.Checked = True
                ' Setting the start date raises dtShowFrom_ValueChanged when the date really
                ' changes, and that refills the grid before the row search below.
                dtShowFrom.Value = dtTimeReceived.Date
                ' A pickup date after the start of 1980 counts as a real pickup. takingShortCut is
                ' set so btnPickup_Click, finding no row to act on, clears the flag instead of
                ' asking for a selection.
                If dtPickedUp.Date > "01/01/1980" Then
                    takingShortCut = True
                    chkPickedUp.Checked = True
                End If
                'Diselect currently selected row in datagrid
                For Each row As DataGridViewRow In DataGridView1.SelectedRows
                    row.Selected = False
                Next

                'Select this row of the datagrid
                For Each row As DataGridViewRow In DataGridView1.Rows
                    ' Matching compares the exact grid text with the typed number; only the first
                    ' matching row is selected.
                    If row.Cells("colTrackNo").Value.ToString() = trackNo Then
                        row.Selected = True
                        Exit For
                    End If
                Next

                If btnPickup.Visible Then
                    ' Calls the pickup handler directly with no sender, so the selected row goes
                    ' through the normal pickup dialog.
                    btnPickup_Click(Nothing, Nothing)
                End If

            End If
        Catch ex As Exception
            ret = False
            ErrorHandler.ShowError(ex, MethodInfo.GetCurrentMethod)
        Finally
            If Not dr Is Nothing Then
                dr.Dispose()
            End If
            If Not cmd Is Nothing Then cmd.Dispose()

        End Try
        Return ret
    End Function

    ''' <summary>
    ''' Checks every button in the group whose lowercased text, with each "- " removed, equals the
    ''' lowercased caption. For example, "Next Day - Air" becomes "next day air" and matches the
    ''' caption "Next Day Air". The caption itself is not stripped, and nothing happens when no
    ''' button matches.
    ''' </summary>
    Private Sub CheckRadioButton(ByVal gBox As GroupBox, ByVal caption As String)
        Dim b As Boolean = False
        Try
            Dim btn As RadioButton
            Dim Pattern As String = "- "
            Dim ReplacementString As String = ""
            Dim Input As String = caption
            Dim Result As String = Regex.Replace(Input, Pattern, ReplacementString)
            For Each c As RadioButton In gBox.Controls
                If TypeOf c Is RadioButton Then
                    btn = c
                    Input = btn.Text.ToLower()
                    Result = Regex.Replace(Input, Pattern, ReplacementString)
                    If Result = caption.ToLower Then
                        btn.Checked = True
                        b = True
                    End If
                End If
            Next c

        Catch ex As Exception
            ErrorHandler.ShowError(ex, MethodInfo.GetCurrentMethod)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same text matching as CheckRadioButton but sets visibility. If no button matches,
    ''' it raises an error that names the caption and the group, and the catch reports it.
    ''' </summary>
    Private Sub ShowRadioButton(ByVal gBox As GroupBox, ByVal caption As String, ByVal show As Boolean)
        Dim b As Boolean = False
        Try
            Dim btn As RadioButton
            Dim Pattern As String = "- "
            Dim ReplacementString As String = ""
            Dim Input As String = caption
            Dim Result As String = Regex.Replace(Input, Pattern, ReplacementString)
            For Each c As RadioButton In gBox.Controls
                If TypeOf c Is RadioButton Then
                    btn = c
                    Input = btn.Text.ToLower()
                    Result = Regex.Replace(Input, Pattern, ReplacementString)
                    If Result = caption.ToLower Then
                        btn.Visible = show
                        b = True
                    End If
                End If
            Next c
            If Not b Then
                Throw New Exception("Attempted to hide or show the " & caption & " " & gBox.Text & ", but found no button with that label.")
            End If
        Catch ex As Exception
            ErrorHandler.ShowError(ex, MethodInfo.GetCurrentMethod)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the raw text of the checked button (the last one if several are checked), or "" when
    ''' none is checked.
    ''' </summary>
    Private Function GetSelectedRadioButton(ByVal gb As GroupBox) As String
        Dim ret As String = ""
        Try
            Dim btn As RadioButton
            For Each c As RadioButton In gb.Controls
                If TypeOf c Is RadioButton Then
                    btn = c
                    If btn.Checked Then
                        ret = btn.Text
                    End If
                End If
            Next c
        Catch ex As Exception
            ErrorHandler.ShowError(ex, MethodInfo.GetCurrentMethod, gb)
        End Try

        Return ret
    End Function

    Private Sub txtTrackingNum_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTrackingNum.Enter
        ' Entering the box clears any leftover prefix and suffix, so a carrier change only wraps a
        ' number parsed during this visit.
        txtDHLStatus.Visible = False
        preTrackNum = ""
        postTrackNum = ""
    End Sub

    Private Sub txtTrackingNum_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTrackingNum.TextChanged
        Try
            If txtTrackingNum.Text.Length > 0 Then
                ' A scanner that sends Enter leaves a line feed at the end. The CR/LF pair is
                ' removed and focus goes to the shipper number, unless OnCustLookup is 1.
                If txtTrackingNum.Text.Substring(txtTrackingNum.Text.Length - 1) = Chr(10) Then
                    txtTrackingNum.Text = txtTrackingNum.Text.Replace(vbCrLf, "")
                    If OnCustLookup <> 1 Then
                        Me.ActiveControl = txtShipperNum
                        txtShipperNum.Focus()
                    End If
                End If
            End If
           
        Catch ex As Exception
            ErrorHandler.ShowError(ex, MethodInfo.GetCurrentMethod)
        End Try
    End Sub

    Private Sub txtTrackingNum_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles txtTrackingNum.Leave
        ' The flag stops this handler from running again while it is already busy. Moving
        ' focus, DoEvents and the pickup dialog can raise Leave again. Finally clears the flag
        ' even when an error is shown; the early exit stays outside the Try, so it leaves the
        ' busy call's flag set.
        If IsProcessingLeaving <> 0 Then Exit Sub
        Try
            IsProcessingLeaving = 1
            ' Multiline and AcceptsReturn are switched off before parsing, so the finished number
            ' is handled as a single line.
            txtTrackingNum.Multiline = False
            txtTrackingNum.AcceptsReturn = False
            EnterAddOkay = 0
            ParseTrackingNum()
            ' A new number sends focus to the next control; a known one has already been handled
            ' by ProcessPreviouslyReceived, so the entry fields are reset.
            If Not ProcessPreviouslyReceived() Then
                Me.SelectNextControl(txtTrackingNum, True, True, True, True)
                Application.DoEvents()
            Else
                ResetFields()
            End If
        Catch ex As Exception
            ErrorHandler.ShowError(ex, MethodInfo.GetCurrentMethod)
        Finally
            IsProcessingLeaving = 0
        End Try
    End Sub

    Private Sub dtShowFrom_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtShowFrom.ValueChanged
        Try
            ' The grid is refilled before MinDate is raised. When the new start date is later than
            ' dtShowTo's value, the picker moves dtShowTo up to it, which fires
            ' dtShowTo_ValueChanged and fills the grid once more.
            FillDataGridView()
            dtShowTo.MinDate = dtShowFrom.Value
        Catch ex As Exception
            ErrorHandler.ShowError(ex, MethodInfo.GetCurrentMethod)
        End Try
    End Sub

    Private Sub dtShowTo_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtShowTo.ValueChanged
        Try
            FillDataGridView()
        Catch ex As Exception
            ErrorHandler.ShowError(ex, MethodInfo.GetCurrentMethod)
        End Try
    End Sub

    Private Sub btnPrevious_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPrevious.Click
        'Go to the package above this one in the datagridview.
        Dim i As Integer
        Dim row As DataGridViewRow

        Try
            ' GetFirstRow returns -1 when nothing is selected, so the i > 0 test does nothing both
            ' for no selection and for the top row.
            i = DataGridView1.Rows.GetFirstRow(DataGridViewElementStates.Selected)
            If i > 0 Then
                i -= 1
                'Unselect everything
                For Each row In DataGridView1.SelectedRows
                    row.Selected = False
                Next
                'Select the new row
                DataGridView1.Rows(i).Selected = True
            End If
        Catch ex As Exception
            ErrorHandler.ShowError(ex, MethodInfo.GetCurrentMethod)
        End Try
    End Sub

    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNext.Click
        'Go to the next package in the datagridview.
        Dim i As Integer
        Dim row As DataGridViewRow

        Try
            i = DataGridView1.Rows.GetFirstRow(DataGridViewElementStates.Selected)
            ' With no selection, i is -1, so it becomes 0 and the first row is selected. For
            ' example, with 5 rows and row 4 selected, 4 < 4 is false and nothing changes.
            If i < DataGridView1.Rows.Count - 1 Then
                i += 1
                'Unselect everything
                For Each row In DataGridView1.SelectedRows
                    row.Selected = False
                Next
                'Select the new row
                DataGridView1.Rows(i).Selected = True
            End If
        Catch ex As Exception
            ErrorHandler.ShowError(ex, MethodInfo.GetCurrentMethod)
        End Try
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete.Click
        Dim trackingNum As String
        Dim carrierName As String
        Dim errMsg As String
        Dim didIt As Boolean = False
        Dim dgRow As DataGridViewRow
        Dim i As Integer
        Dim pkg As DropOffReceivingPackage
        Dim answer As MsgBoxResult

        Try
            i = DataGridView1.Rows.GetFirstRow(DataGridViewElementStates.Selected)
            If i = -1 Then
                POSMessageBox("You must highlight a package before you can delete it.", "POS - No package to delete")
                Exit Sub
            End If

            ' The package type follows the Drop Off / Receiving mode. One object is reused for
            ' every selected row, with only ID and TrackNo replaced before each Delete.
            If radDropOff.Checked Then
                pkg = New DropOffPackage()
            Else
                pkg = New ReceivingPackage()
            End If
            For Each dgRow In DataGridView1.SelectedRows()
                ' Rows already reported to the carrier are skipped; didIt makes the warning appear
                ' only once however many such rows are selected.
                If dgRow.Cells("colReportedToCarrier").Value = False Then
                    pkg.ID = dgRow.Cells("colPackageID").Value
                    pkg.TrackNo = dgRow.Cells("colTrackNo").Value
                    carrierName = dgRow.Cells("colCarrier").Value
                    errMsg = pkg.Delete()
                    ' An empty string from Delete means success. Only then is the row removed, and
                    ' for DHL, DHLDeleteDropOff is also called.
                    If errMsg = "" Then
                        DataGridView1.Rows.Remove(dgRow)
                        'Now check to see if this is a DHL delivery.
                        If carrierName = "DHL" Then
                            DHLDeleteDropOff(pkg)
                        End If
                    Else
                        POSMessageBox("Unable to delete package " & dgRow.Cells("colTrackNo").Value.ToString() & " - " & errMsg, "Unable to delete Package")
                    End If
                Else
                    If Not didIt Then
                        POSMessageBox("You may not delete packages that have already been picked up by the carrier.", "May not delete picked-up packages", , MessageBoxIcon.Error)
                        didIt = True
                    End If
                End If
            Next

            ' Delete and Pickup are enabled or disabled from the number of rows left, with
            ' matching tooltips.
            If DataGridView1.Rows.Count < 1 Then
                btnDelete.Enabled = False
                ToolTip1.SetToolTip(btnDelete, "There are no packages to delete.")
                btnPickup.Enabled = False
                ToolTip1.SetToolTip(btnPickup, "There are no packages to pick up.")
            Else
                btnDelete.Enabled = True
                ToolTip1.SetToolTip(btnDelete, "")
                btnPickup.Enabled = True
                ToolTip1.SetToolTip(btnPickup, "Mark this package as picked up by the customer.")
            End If
        Catch ex As Exception
            ErrorHandler.ShowError(ex, MethodInfo.GetCurrentMethod)
        End Try
    End Sub

    Private Sub btnNotes_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNotes.Click
        'Open the note file and find the note for the highlighted package.
        Dim NotepadProcessID As Integer = 0
        ' SendKeys can toggle Num Lock, so its state is saved here and restored at the end if it
        ' changed.
        Dim PrevNumLockState = My.Computer.Keyboard.NumLock
        Dim path As String = IO.Path.Combine(POSSetup.Datapath, "ReceivingNotes.txt")
        Dim Weight As Single
        Dim position As Integer
        Dim trackNo As String

        If DataGridView1.SelectedRows.Count > 0 Then
            Dim i As Integer = DataGridView1.Rows.GetFirstRow(DataGridViewElementStates.Selected)
            ' "**" in colHasNote marks a package with a note. Notepad opens the notes file, and
            ' Ctrl+F searches for the tracking number, with Enter finding it and Esc closing the
            ' search box.
            If DataGridView1.Rows(i).Cells("colHasNote").Value = "**" Then
                NotepadProcessID = Shell("notepad " & path, vbNormalFocus)
                AppActivate(NotepadProcessID)
                trackNo = DataGridView1.Rows(i).Cells("colTrackNo").Value
                My.Computer.Keyboard.SendKeys("^f" & trackNo & "{ENTER}{ESC}")
            Else
                POSMessageBox("The first selected package has no notes in the notes file.", "POS - no note for package")
            End If
        Else
            If txtTrackingNum.Text <> "" Then
                NotepadProcessID = Shell("notepad " & path, vbNormalFocus)
                AppActivate(NotepadProcessID)
                ' Notepad opens with the caret at the start of the file, so Enter then Left opens
                ' an empty first line and types the new entry there, above the older notes. The
                ' entry has the date, two spaces, the tracking number, a tab and the customer
                ' name.
                My.Computer.Keyboard.SendKeys(vbCr)
                My.Computer.Keyboard.SendKeys("{LEFT}")
                My.Computer.Keyboard.SendKeys(Date.Now.ToShortDateString)
                My.Computer.Keyboard.SendKeys("  ")
                My.Computer.Keyboard.SendKeys(txtTrackingNum.Text)
                My.Computer.Keyboard.SendKeys(vbTab)
                My.Computer.Keyboard.SendKeys(txtCustName.Text)
                My.Computer.Keyboard.SendKeys(vbTab)
                My.Computer.Keyboard.SendKeys("Enter package note here")
                ' Shift+Left 23 times selects exactly "Enter package note here" (23 characters),
                ' so the user's typing replaces the placeholder.
                My.Computer.Keyboard.SendKeys("+{LEFT 23}")
            Else
                NotepadProcessID = Shell("notepad " & path, vbNormalFocus)
                AppActivate(NotepadProcessID)
                ' Without a tracking number the new entry has only the date and the selected
                ' placeholder.
                My.Computer.Keyboard.SendKeys(vbCr)
                My.Computer.Keyboard.SendKeys("{LEFT}")
                My.Computer.Keyboard.SendKeys(Date.Now.ToShortDateString)
                My.Computer.Keyboard.SendKeys("  ")
                My.Computer.Keyboard.SendKeys("Enter package note here")
                My.Computer.Keyboard.SendKeys("+{LEFT 23}")
            End If
        End If
        ' Num Lock is pressed once more only when Notepad was started and the state differs from
        ' the saved one.
        If NotepadProcessID <> 0 And PrevNumLockState <> My.Computer.Keyboard.NumLock Then
            My.Computer.Keyboard.SendKeys("{NUMLOCK}")
        End If
    End Sub

    Private Sub btnPickup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPickup.Click
        'Mark a package as picked up by the customer.
        Dim costStr As String
        Dim packageError As String = ""
        Dim mailbox As String = ""
        Dim trackingNums As New Collection(Of String)
        Dim customerNames As New Collection(Of String)
        Dim mailboxes As New Collection(Of String)
        Dim cashOnDelivery As Double = 0.0
        Dim pkg As New ReceivingPackage()
        Dim dgRow As DataGridViewRow
        Dim morePeople As Boolean = False
        Dim message As String
        Dim rightMessage As String
        Dim newDate As DateTime
        Dim createNew As Boolean = False
        Dim FieldsToUpdateInPickup As New List(Of POS.DBField)
        Try
            If DataGridView1.SelectedRows.Count > 0 Then
                ' If several rows are selected, the user must confirm that one person picked them
                ' all up; No leaves without changes.
                If DataGridView1.SelectedRows.Count > 1 Then
                    morePeople = True
                    If POSMessageBox("All packages will be recorded " & _
                            "as being picked up by the same person.  Continue?", _
                            "POS - Multiple packages picked up by same person?", MessageBoxButtons.YesNo, _
                            MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                        Exit Sub
                    End If
                End If

                'Update just these fields.
                FieldsToUpdateInPickup.Add(pkg.GetDbFieldByName("DatePickedUp"))
                FieldsToUpdateInPickup.Add(pkg.GetDbFieldByName("PickedUpBy"))
                FieldsToUpdateInPickup.Add(pkg.GetDbFieldByName("PickedUp"))
                FieldsToUpdateInPickup.Add(pkg.GetDbFieldByName("ID"))
                pkg.Load(DataGridView1.SelectedRows(0).Cells("colPackageID").Value)
                pkg.Adapter.UpdateCommand = pkg.CreateUpdateCommand(FieldsToUpdateInPickup)

                ' The first package's customer is used for the pickup dialog; cancelling it
                ' changes nothing.
                Dim pickupDialog As New FormGetPickupPerson(pkg.CustomerID)
                pickupDialog.ShowDialog()
                If pickupDialog.DialogResult = Windows.Forms.DialogResult.OK Then
                    'Remember this for when we print the receipt.
                    For Each dgRow In DataGridView1.SelectedRows
                        pkg.ID = dgRow.Cells("colPackageID").Value
                        pkg.PickedUp = True
                        pkg.DatePickedUp = pickupDialog.PickUpDate
                        pkg.PickedUpBy = pickupDialog.PickerUpper
                        ' An empty string from Update means success; only successful rows are
                        ' removed, totalled and logged for the receipt.
                        packageError = pkg.Update()
                        If packageError = "" Then
                            'Do we have cash on delivery?
                            costStr = dgRow.Cells("colPackageType").Value.ToString()
                            If costStr.StartsWith("COD") Then
                                ' Reads the amount between "($" and the last character. For
                                ' example, "COD ($12.50)": "(" is at index 4, so the start is 6;
                                ' the length is 12 - 2 - 5 ("$" at 5) = 5, giving "12.50".
                                cashOnDelivery += CDbl(costStr.Substring(costStr.IndexOf("(") + 2, costStr.Length - 2 - costStr.IndexOf("$")))
                            End If
                            'Save this so we can print out a log of who was dropped off.
                            trackingNums.Add(dgRow.Cells("colTrackNo").Value.ToString())
                            ' Customer names and non-blank mailboxes are kept once each, while
                            ' every tracking number is listed.
                            If Not customerNames.Contains(dgRow.Cells("colCustName").Value.ToString()) Then
                                customerNames.Add(dgRow.Cells("colCustName").Value.ToString())
                            End If
                            mailbox = dgRow.Cells("colMailbox").Value.ToString().Trim()
                            If mailbox <> "" AndAlso Not mailboxes.Contains(mailbox) Then
                                mailboxes.Add(mailbox)
                            End If
                            'Remove them from the datagridview.
                            DataGridView1.Rows.Remove(dgRow)
                        Else
                            POSMessageBox("Unable to update the package - " & packageError, "Unable to update package")
                        End If
                    Next
                    'Only print a receipt if picking up packages for a customer.
                    If trackingNums.Count > 0 Then
                        PrintReceiptString(trackingNums, customerNames, pickupDialog.PickerUpper, pickupDialog.PickUpDate, cashOnDelivery, mailboxes)
                    End If
                End If
            Else
                ' A call from ProcessPreviouslyReceived with no row selected lands here; the flag
                ' is cleared instead of showing the no-selection message.
                If takingShortCut Then
                    'Reset this flag to false.
                    takingShortCut = False
                Else
                    POSMessageBox("You must first select a package to pick up.", "POS - no package selected")
                End If
            End If
        Catch ex As Exception
            ErrorHandler.ShowError(ex, MethodInfo.GetCurrentMethod)
        End Try
    End Sub

End Class
