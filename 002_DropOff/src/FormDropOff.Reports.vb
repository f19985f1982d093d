' Closes out the day's drop-off packages with DHL and prints drop-off reports. DHLCloseDay fetches
' the close-out data from the DHL web service and totals the pieces. After the user confirms, it
' sends the close-out, marks matching grid rows and their database records as reported to the
' carrier, then prints the close-out report. The button handler only runs that routine, and the
' menu handler prints a drop-off report over the chosen date range. All of these read the account,
' associate and store values from ShipSetup.
Imports POS
Imports ReSource.Communication

Partial Public Class FormDropOff
    Inherits ReSourceForms.BaseForms.BasePOSForm

#Region " DHL Reporting "

    Private Sub DHLCloseDay()
        Try
            Dim dhlrpt As New DhlReporting.WebService
            Dim im As New IWebAuthendication
            Dim OriginalCursor As Cursor = Cursor
            Dim pickupcount As Integer = 0
            Dim Package As New DropOffPackage
            Dim UpdateFields As New List(Of DBField)
            Dim DHLPickupData() As DhlReporting.HipReportData

            ' Make sure shipsetup is loaded
            If ShipSetup.RSAAssociateID = Nothing Then
                ' In VB, comparing a String to Nothing also matches an empty string, so setup is
                ' reloaded from the global copy whenever the associate ID is blank.
                ShipSetup = ShipSetup.ReturnGlobal
            End If

            ' Without an associate ID no DHL call is made, and the user gets the setup message in
            ' the Else branch instead.
            If ShipSetup.RSAAssociateID <> "" Then
                txtDHLStatus.Visible = True
                txtDHLStatus.Text = ""
                ' Credentials go on the service as an authentication header before the first call,
                ' so every later call carries them.
                dhlrpt.IWebAuthendicationHeaderValue = IWebAuthendication.AttachCredentials(ShipSetup.DHLWebPortalID, ShipSetup.DHLWebUserName, ShipSetup.DHLWebPassword)
                Try
                    Cursor = Cursors.WaitCursor
                    txtDHLStatus.Text = "Communicating with DHL, Please Wait"
                    DHLPickupData = dhlrpt.RsaDropOffCloseOutReport(ShipSetup.RSAAssociateID, ShipSetup.DHLAccountNo)
                    ' The count is the sum of Pieces across all returned entries, not the number
                    ' of entries: two waybills with 3 and 2 pieces give 5.
                    For i As Integer = 0 To DHLPickupData.Length - 1
                        pickupcount += DHLPickupData(i).Pieces
                    Next
                    txtDHLStatus.Text = pickupcount.ToString & " Packages"

                    If MsgBox(pickupcount.ToString & " Packages logged on DHL as ready for pickup. Do you wish to close out the pickup and print the report now?", MsgBoxStyle.YesNo, "DHL Pickup Count") = MsgBoxResult.Yes Then
                        Try
                            ' The close-out sends the same piece count that the user just
                            ' confirmed.
                            Dim ShipStatus As DhlReporting.StatusMessage = dhlrpt.RsaDropOffCloseOut(ShipSetup.RSAAssociateID, ShipSetup.DHLAccountNo, pickupcount)
                            txtDHLStatus.Text = ShipStatus.StatusMessage1
                            ' One timestamp is captured so every package updated here and the
                            ' printed report's date range share the same value.
                            Dim currenttime As Date = Now
                            ' A nonzero status skips all package updates, but the report below
                            ' still prints.
                            If ShipStatus.StatusCode <> 0 Then
                                MsgBox(ShipStatus.StatusMessage1)
                            Else
                                ' The update command covers only these three fields, so other
                                ' package columns are left unchanged.
                                UpdateFields.Add(Package.GetDbFieldByName("ReportedToCarrier"))
                                UpdateFields.Add(Package.GetDbFieldByName("DateReported"))
                                UpdateFields.Add(Package.GetDbFieldByName("ID"))
                                Dim tracknostr As String
                                ' Each returned waybill is compared with the track number of every
                                ' grid row. Waybills with no matching row are ignored, and a track
                                ' number that appears in several rows updates each of them.
                                For i As Integer = 0 To DHLPickupData.Length - 1
                                    For Each dgvr As DataGridViewRow In DataGridView1.Rows
                                        tracknostr = CType(dgvr.Cells("colTrackNo").Value, String)
                                        If tracknostr = DHLPickupData(i).WaybillNo Then
                                            Package.Adapter.UpdateCommand = Package.CreateUpdateCommand(UpdateFields)
                                            Package.ID = CType(dgvr.Cells("colPackageID").Value, Integer)
                                            Package.ReportedToCarrier = True
                                            Package.DateReported = currenttime
                                            ' Update returns an empty string on success, and only
                                            ' then is the grid cell ticked, so the grid shows only
                                            ' what was saved.
                                            Dim errMsg As String = Package.Update
                                            If errMsg = "" Then
                                                dgvr.Cells("colReportedToCarrier").Value = True
                                            Else
                                                BasePOSForm.POSMessageBox("Unable to update package - " & errMsg, "Unable to update package")
                                            End If
                                        End If
                                    Next
                                Next
                            End If

                            ' Both report dates are the close-out timestamp.
                            DoPrintCrystal("DHLDropOffReport.rpt", "ARS.mdb", 0, 3, 0, "", "", currenttime, currenttime, ShipSetup.DHLAccountNo, ShipSetup.RSAAssociateID, ShipSetup.StoreName, ShipSetup.StoreAddress1, ShipSetup.StoreCity, ShipSetup.StoreState, ShipSetup.StoreZip, ShipSetup.StorePhone, "", "")

                        Catch e2 As Exception
                            txtDHLStatus.Text = e2.Message
                        End Try

                        ' The Finally block restores the cursor again on every path, including
                        ' errors.
                        Cursor = OriginalCursor
                    End If
                Catch excep As Exception
                    txtDHLStatus.Text = excep.Message
                Finally
                    Cursor = OriginalCursor
                End Try
            Else
                BasePOSForm.POSMessageBox("DHL Reporting functions are only available to DASC shippers. Please setup your DHL Account number and RSA Associate ID if you are a DASC before using this function.", "Setup Incomplete")
            End If
        Catch exp As Exception
            ' Errors not caught by the inner handlers, such as a failed setup reload, are reported
            ' here with the method name.
            ErrorHandler.ShowError(exp, System.Reflection.MethodInfo.GetCurrentMethod)

        End Try
    End Sub

    Private Sub btnCloseDHL_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnCloseDHL.MouseClick
        Try
            DHLCloseDay()
        Catch exp As Exception
            ErrorHandler.ShowError(exp, System.Reflection.MethodInfo.GetCurrentMethod)
        End Try
    End Sub

    '.. show entire day
    Private Sub DropOffReportAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim date1 As Date = dtShowFrom.Value.Date
            Dim date2 As New Date(dtShowTo.Value.Year, dtShowTo.Value.Month, dtShowTo.Value.Day)
            ' Extends the end date to the last second of the chosen day, so a To date of 5 March
            ' gives 5 March 23:59:59 and that whole day is included.
            date2 = date2.AddDays(1).AddSeconds(-1)
            ' The report filter comes from the clicked item's text with DropOffReportText removed
            ' and the rest upper-cased.
            Dim ReportName As String = sender.ToString
            ReportName = ReportName.Replace(DropOffReportText, "")
            ReportName = ReportName.ToUpper
            DoPrintCrystal("DropOff.rpt", "ARS.mdb", 0, 0, 0, ReportName, "", date1, date2, ShipSetup.DHLAccountNo, ShipSetup.RSAAssociateID, ShipSetup.StoreName, ShipSetup.StoreAddress1, ShipSetup.StoreCity, ShipSetup.StoreState, ShipSetup.StoreZip, ShipSetup.StorePhone, "", "")
        Catch exp As Exception
            ErrorHandler.ShowError(exp, System.Reflection.MethodInfo.GetCurrentMethod)

        End Try
    End Sub

#End Region

End Class
