' Records a drop-off or received package entered on the POS form, then follows up with carrier,
' POS, email and grid updates. Save reads the carrier and service radio buttons, builds a
' DropOffPackage or ReceivingPackage through FillInDropOff or FillInReceiving, and stores it with
' Add. On success, drop-offs are posted to the POS (DHL ones also go to DHLAddDropOff), and
' received packages may trigger a customer email built by BuildMessage and sent by
' SendMailboxEmail. A row for the new package is then inserted at the top of DataGridView1.
' PrintReceiptString and DoPrintCrystal are printing helpers that hand their work to POSStuff;
' each method reports its own exceptions through ErrorHandler.ShowError.
Imports ReSource
Imports ReSource.Communication
Imports ReSource.Communication.Tables
Imports ReSource.Reporting
Imports ReSourceForms
Imports System.Data.Odbc
Imports System.Text

Partial Public Class FormDropOff
    Inherits ReSourceForms.BaseForms.BasePOSForm

#Region " Fields "
#Region " Private Fields "
    '' <summary>Carriers and partners</summary>
#End Region ' Private Fields

#End Region ' Fields

    ''' <summary>
    ''' Maps a two-digit string "01" through "26" to the letter at that position, so "05" gives "E"
    ''' and "26" gives "Z". Any other input, including "5" without the leading zero or "27", falls
    ''' through every case and returns the default "A".
    ''' </summary>
    Public Function GetAlphabet(input As String) As String
        Dim sLetter As String = "A"
        Select Case input
            Case "01"
                sLetter = "A"
            Case "02"
                sLetter = "B"
            Case "03"
                sLetter = "C"
            Case "04"
                sLetter = "D"
            Case "05"
                sLetter = "E"
            Case "06"
                sLetter = "F"
            Case "07"
                sLetter = "G"
            Case "08"
                sLetter = "H"
            Case "09"
                sLetter = "I"
            Case "10"
                sLetter = "J"
            Case "11"
                sLetter = "K"
            Case "12"
                sLetter = "L"
            Case "13"
                sLetter = "M"
            Case "14"
                sLetter = "N"
            Case "15"
                sLetter = "O"
            Case "16"
                sLetter = "P"
            Case "17"
                sLetter = "Q"
            Case "18"
                sLetter = "R"
            Case "19"
                sLetter = "S"
            Case "20"
                sLetter = "T"
            Case "21"
                sLetter = "U"
            Case "22"
                sLetter = "V"
            Case "23"
                sLetter = "W"
            Case "24"
                sLetter = "X"
            Case "25"
                sLetter = "Y"
            Case "26"
                sLetter = "Z"

        End Select
        Return sLetter
    End Function

    ''' <summary>
    ''' The caller must have set _custID, _carrierServices, _MailBoxNumber, _MailBoxEmailAddress and
    ''' _CODAmount before this runs, because the package, grid row and email are filled from them.
    ''' </summary>
    Public Function Save() As Int16
        Dim recordID As Integer
        Dim retVal As Integer
        Dim notes As String = ""

        Try
            Dim errMsg As String
            Dim pack As DropOffReceivingPackage
            Dim dhlResult As Integer
            Dim selectedCarrier As Carrier
            Dim selectedService As Service
            Dim row As DataGridViewRow
            Dim carrierSelectedRadioButton As String = GetSelectedRadioButton(gbCarrier)
            Dim serviceSelectedRadioButton As String = GetSelectedRadioButton(gbService)

            ' FedEx with the Ground service is looked up under the carrier name "FDG". The carrier
            ' and service lookups, the DHL test and the PostToPOS description all use this
            ' substituted name, so the receipt line reads "Drop Off FDG : ...".
            If carrierSelectedRadioButton = "FedEx" And serviceSelectedRadioButton = "Ground" Then
                carrierSelectedRadioButton = "FDG"
            End If

            selectedCarrier = Carrier.GetByName(_carrierServices, carrierSelectedRadioButton)
            selectedService = Service.GetByName(_carrierServices, carrierSelectedRadioButton, serviceSelectedRadioButton)

            'create a DropOffPackage or a ReceivingPackage
            If radDropOff.Checked Then
                pack = New DropOffPackage
                FillInDropOff(CType(pack, DropOffPackage), selectedService)
            Else
                pack = New ReceivingPackage
                FillInReceiving(CType(pack, ReceivingPackage))
            End If

            pack.Carrier = selectedCarrier.ID
            ' The service lookup can return Nothing, so Service is set only when a match was
            ' found. The grid row below applies the same check.
            If selectedService IsNot Nothing Then
                pack.Service = selectedService.ID
            End If

            pack.CustomerID = _custID
            pack.TrackNo = txtTrackingNum.Text
            pack.ShipNo = txtShipperNum.Text
            pack.DateEntered = dtEntered.Value

            ' Add returns an error message, where Nothing or empty means success. The code then
            ' reads recordID and treats only a positive value as a saved record.
            errMsg = pack.Add(recordID)

            ' The customer's prospect flag is cleared for any customer ID above 1. This runs
            ' before the Add result is checked, so it happens even when the save fails.
            If CDbl(_custID) > 1 Then
                POSStuff.SetCustomerProspect(_custID, 0)
            End If
            If errMsg Is Nothing OrElse errMsg = "" Then
                If recordID > 0 Then
                    pack.ID = recordID
                    ' Drop-offs go to the POS. DHL drop-offs are first passed to DHLAddDropOff
                    ' with their new ID.
                    If TypeOf pack Is DropOffPackage Then
                        If carrierSelectedRadioButton = "DHL" Then
                            dhlResult = DHLAddDropOff(pack)
                        End If
                        PostToPOS(CType(pack, DropOffPackage), carrierSelectedRadioButton)
                    Else
                        ' Received-package notices need a customer email address. NoticeOption 0
                        ' sends one without asking, 1 asks the clerk first, and any other value
                        ' sends none.
                        If Me._MailBoxEmailAddress <> "" Then
                            If setup.NoticeOption = 0 Then
                                SendMailboxEmail(CType(pack, ReceivingPackage), _custID)
                            Else
                                If setup.NoticeOption = 1 Then
                                    If MsgBox("Would you like to send an Email to this customer notifying them that they have received a package?" & vbNewLine & vbNewLine & "The Email address found for this customer is: " & _MailBoxEmailAddress, MsgBoxStyle.YesNo, "Email Notification") = MsgBoxResult.Yes Then
                                        SendMailboxEmail(CType(pack, ReceivingPackage), _custID)
                                    End If
                                End If

                            End If
                        End If
                    End If

                    ' Each cell index comes from colTitles.IndexOf with the column name, so
                    ' colTitles must list names in the same order as the grid's columns. A name
                    ' that is missing gives -1 and makes the indexer throw, which the Catch below
                    ' reports.
                    row = New DataGridViewRow
                    row.CreateCells(DataGridView1)
                    row.Cells(colTitles.IndexOf("colPackageID")).Value = pack.ID
                    row.Cells(colTitles.IndexOf("colCarrier")).Value = selectedCarrier.Name
                    If selectedService IsNot Nothing Then
                        row.Cells(colTitles.IndexOf("colService")).Value = selectedService.Name
                    End If
                    row.Cells(colTitles.IndexOf("colTrackNo")).Value = pack.TrackNo
                    If pack.CustomerID > 0 Then
                        ' This reloads the form's shared customer object for the package's
                        ' customer. Name and company are filled only for IDs above zero and are
                        ' otherwise left blank.
                        customer.Load(pack.CustomerID, 1)
                        row.Cells(colTitles.IndexOf("colCustName")).Value = customer.FullName
                        row.Cells(colTitles.IndexOf("colCustCompany")).Value = customer.Company
                    End If
                    row.Cells(colTitles.IndexOf("colDateEntered")).Value = dtEntered.Value
                    ' A date cell that compares equal to either of these placeholder strings is
                    ' shown blank instead.
                    If row.Cells(colTitles.IndexOf("colDateEntered")).Value = "01/01/80" Or row.Cells(colTitles.IndexOf("colDateEntered")).Value = "01/01/01" Then
                        row.Cells(colTitles.IndexOf("colDateEntered")).Value = ""
                    End If
                    If radReceiving.Checked Then
                        ' The notes file is read whole and lowercased, then searched for the
                        ' lowercased tracking number as a substring; a hit marks the row with
                        ' "**". If the file does not exist, the note cell is left unset.
                        If IO.File.Exists(notesFile) And radReceiving.Checked Then
                            notes = IO.File.ReadAllText(notesFile).ToLower
                            If notes.Contains(pack.TrackNo.ToLower) Then
                                row.Cells(colTitles.IndexOf("colHasNote")).Value = "**"
                            Else
                                row.Cells(colTitles.IndexOf("colHasNote")).Value = ""
                            End If
                        End If

                        Dim ptype As String = cmbReceivedPackageType.Text
                        row.Cells(colTitles.IndexOf("colPackageType")).Value = ptype

                        ' if this is COD, add the amount
                        If ptype = "COD" Then
                            ' COD rows show the amount in the current culture's currency format.
                            ' For example, a CODAmount of 12.5 under a US culture gives "COD
                            ' ($12.50)", and the whole row turns red.
                            row.Cells(colTitles.IndexOf("colPackageType")).Value &= " (" & CType(pack, ReceivingPackage).CODAmount.ToString("C") & ")"
                            row.DefaultCellStyle.ForeColor = Color.Red
                        End If

                        row.Cells(colTitles.IndexOf("colMailbox")).Value = _MailBoxNumber
                    Else
                        ' A new drop-off row starts as not reported to the carrier and shows the
                        ' weight entered on the form.
                        row.Cells(colTitles.IndexOf("colReportedToCarrier")).Value = False
                        row.Cells(colTitles.IndexOf("colPackageWeight")).Value = nudWeight.Value.ToString
                    End If

                    ' The row goes in at index 0, so the newest package appears first in the grid.
                    DataGridView1.Rows.Insert(0, row)

                    ' Set proper enabled state for buttons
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

                Else
                    ' Add returned no error but also no positive record ID, so the user gets a
                    ' generic failure message.
                    POSMessageBox("The package was not saved.", "Error saving package", MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
                End If
            Else
                POSMessageBox(errMsg, "Error saving package", MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
            End If

            Return retVal
        Catch ex As Exception
            ' On an exception the error is shown, and the function ends without reaching the
            ' Return above.
            ErrorHandler.ShowError(ex, System.Reflection.MethodBase.GetCurrentMethod)
        End Try
    End Function

    ''' <summary>
    ''' Only POSOption 1 posts a sale. It posts a quantity of 1 against the drop-off receipt number
    ''' and the inventory code from setup, with the carrier name and tracking number as the
    ''' description; any other option does nothing.
    ''' </summary>
    Private Sub PostToPOS(package As DropOffPackage, carrierName As String)
        Try
            If setup.POSOption = 1 Then ' SALES (POS Force Sale) -- POS Option 
                Application.DoEvents()
                POSStuff.PosttoPOS(POSStuff.DropOffReceiptNumber, setup.InvCode, "Drop Off " & carrierName & " : " & package.TrackNo, 1)
            End If

        Catch ex As Exception
            ErrorHandler.ShowError(ex, System.Reflection.MethodBase.GetCurrentMethod)
        End Try
    End Sub

    ''' <summary>
    ''' Passes every argument unchanged to POSStuff.DoPrintCrystal. DoEvents runs first so pending
    ''' UI messages are handled before the print call.
    ''' </summary>
    Private Sub DoPrintCrystal(ByVal Report As String, ByVal Database As String, ByVal DoPrint As Integer, ByVal Rpt_Num1 As Long, ByVal Rpt_Num2 As Long, ByVal Rpt_Query1 As String, ByVal Rpt_Query2 As String, ByVal Rpt_Start As Date, ByVal Rpt_End As Date, Optional ByVal Rpt_Text1 As String = "", Optional ByVal Rpt_Text2 As String = "", Optional ByVal Rpt_Text3 As String = "", Optional ByVal Rpt_Text4 As String = "", Optional ByVal Rpt_Text5 As String = "", Optional ByVal Rpt_Text6 As String = "", Optional ByVal Rpt_Text7 As String = "", Optional ByVal Rpt_Text8 As String = "", Optional ByVal Rpt_Text9 As String = "", Optional ByVal Rpt_Text10 As String = "")
        Try

            Application.DoEvents()
            POSStuff.DoPrintCrystal(Report, Database, DoPrint, Rpt_Num1, Rpt_Num2, Rpt_Query1, Rpt_Query2, Rpt_Start, Rpt_End, Rpt_Text1, Rpt_Text2, Rpt_Text3, Rpt_Text4, Rpt_Text5, Rpt_Text6, Rpt_Text7, Rpt_Text8, Rpt_Text9, Rpt_Text10)

        Catch ex As Exception
            ErrorHandler.ShowError(ex, System.Reflection.MethodBase.GetCurrentMethod)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the plain-text pickup receipt that the customer signs and sends it to the receipt
    ''' printer. For customer "Smith" and tracking numbers "A1" and "B2", the first line reads "The
    ''' packages for Smith, tracking numbers (A1, B2), were picked up on &lt;date&gt; by
    ''' &lt;name&gt;."
    ''' </summary>
    Private Sub PrintReceiptString(trackingNumbers As ObjectModel.Collection(Of String), customerNames As ObjectModel.Collection(Of String), pickerUpper As String, pickUpDate As Date, cod As Double, MailBoxNumbers As ObjectModel.Collection(Of String))
        Dim I As Int16
        Dim receipt As New StringBuilder
        Dim moreThanOne As Boolean = trackingNumbers.Count > 1
        Try
            receipt.Append("The package")
            If moreThanOne Then
                receipt.Append("s")
            End If
            receipt.Append(" for ")
            ' Each name is followed by ", ", so the list runs directly into "tracking number"
            ' without trimming.
            For Each customerName As String In customerNames
                receipt.Append(customerName)
                receipt.Append(", ")
            Next

            receipt.Append("tracking number")
            If trackingNumbers.Count = 1 Then
                receipt.Append(" (")
            Else
                receipt.Append("s (")
            End If

            For Each tracking As String In trackingNumbers
                receipt.Append(tracking & ", ")
            Next
            ' This drops the ", " left after the last tracking number before the closing
            ' parenthesis is added.
            receipt.Remove(receipt.Length - 2, 2)
            receipt.Append("),")

            If trackingNumbers.Count > 1 Then
                receipt.Append(" were")
            Else
                receipt.Append(" was")
            End If

            receipt.Append(" picked up on " & pickUpDate & " by ")
            receipt.AppendLine(pickerUpper & "." & vbCrLf)

            ' The box line appears only when there are mailbox numbers. Its trailing separator is
            ' trimmed the same way as the tracking list.
            If MailBoxNumbers.Count > 0 Then
                If MailBoxNumbers.Count > 1 Then
                    receipt.Append("For boxes: ")
                Else
                    receipt.Append("For box: ")
                End If
                For Each mailbox As String In MailBoxNumbers
                    receipt.Append(mailbox & ", ")
                Next
                receipt.Remove(receipt.Length - 2, 2)
                receipt.AppendLine()
                receipt.AppendLine()
            End If


            If cod > 0 Then
                receipt.AppendLine("Total COD charges: " & cod.ToString("C") & vbCrLf)
            End If

            If setup.PackagePickupDisclaimer <> "" Then
                receipt.AppendLine(setup.PackagePickupDisclaimer & vbCrLf)
            End If

            receipt.AppendLine()
            receipt.AppendLine()
            receipt.AppendLine()
            ' Signature and printed-name lines are drawn with 36 and 27 underscores.
            receipt.Append("X")
            receipt.Append("_"c, 36)
            receipt.AppendLine()
            receipt.AppendLine()
            receipt.AppendLine()
            receipt.Append("Print Name")
            receipt.Append("_"c, 27)
            receipt.AppendLine()

            ' Adds ReceiptFeedLines plus 7 blank lines, so the last signature line clears the
            ' printer before the paper is torn off.
            For I = 1 To POSSetup.ReceiptFeedLines + 7
                receipt.AppendLine()
            Next

            Application.DoEvents()
            POSStuff.PrintReceiptString(receipt.ToString)

        Catch ex As Exception
            ErrorHandler.ShowError(ex, System.Reflection.MethodBase.GetCurrentMethod)
        End Try
    End Sub

    Private Sub SendMailboxEmail(package As ReceivingPackage, custID As Integer)
        Dim carrierName As String
        Dim status As String
        Dim message As String = Nothing
        Dim retVal As Int32
        Dim subject As String = Nothing
        Dim custInfo As List(Of POS.DBField) = New List(Of POS.DBField)
        status = ""

        Try
            ' Loads the customer into the form's shared customer object, which BuildMessage and
            ' the recipient name both read.
            customer.Load(custID, 1)

            message = BuildMessage(package, Me.customer)
            ' BuildMessage has shown its error; an empty body is not mailed.
            If message = "" Then Exit Sub
            carrierName = Carrier.GetByID(_carrierServices, package.Carrier).Name

            'Build the subject line
            If carrierName <> "Other" Then
                subject = carrierName & " Package received at " & POSSetup.StoreAddr.name
            Else
                subject = "Package received at " & POSSetup.StoreAddr.name
            End If

            'Call it!
            retVal = POSStuff.SendMAPIMail(subject, message, customer.FullName, _MailBoxEmailAddress, "")

            ' Return code 0 exits quietly and -1 reports that no one is logged in to the email
            ' provider. Code 26 leaves status empty, so no message appears; any other code is
            ' shown as its number.
            Select Case retVal
                Case 0 ' success!
                    Exit Sub
                Case -1
                    status = " not logged in to email provider."
                Case 26
                Case Else
                    status = retVal.ToString
            End Select

            If status <> "" Then POSMessageBox("Failed to send email notifying customer of package received" & vbNewLine & _
                    "SendMAPIMail Status = " & status, _
                    "POS Email Package Recipient Failure", MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
        Catch ex As Exception
            ErrorHandler.ShowError(ex, System.Reflection.MethodBase.GetCurrentMethod)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the email body with a greeting, an optional box line and COD warning, the setup's
    ''' received-package text, and a tab-aligned block of store and package details. It returns ""
    ''' on any exception, and the caller treats that as a signal not to send.
    ''' </summary>
    Private Function BuildMessage(ByVal package As ReceivingPackage, ByVal customer As ReSourcePOS.CustInfoCls) As String

        Dim msgBody As New StringBuilder

        Dim ser As New Service

        Try
            ' Loads the package's service by ID so its name can be listed. If no name is filled
            ' in, the Service Class line is left out.
            ser.FillByID(package.Service, conn)
            msgBody.AppendLine("Dear " & customer.FullName & ", " & vbCrLf)

            If package.MailBox <> "" Then
                msgBody.AppendLine(vbCrLf & "For box " & package.MailBox & vbCrLf)
            End If

            ' Any nonzero COD amount adds a warning that payment is due before pickup.
            If package.CODAmount <> 0 Then
                msgBody.AppendLine("NOTE: COD! " & package.CODAmount.ToString("C") & " is due on the package and must be paid before the package can be picked up." & vbCrLf)
            End If

            msgBody.AppendLine(setup.PackageReceivedMessage & vbCrLf)
            msgBody.AppendLine(vbTab & "Store Name:      " & vbTab & POSSetup.StoreAddr.name)
            msgBody.AppendLine(vbTab & "Store Address:   " & vbTab & POSSetup.StoreAddr.Addr1)

            ' The second address line is written only when set. The city, state and ZIP line
            ' always follows under the same blank label.
            If POSSetup.StoreAddr.Addr2 <> "" Then
                msgBody.AppendLine(vbTab & "                 " & vbTab & POSSetup.StoreAddr.Addr2)
            End If

            msgBody.AppendLine(vbTab & "                 " & vbTab & POSSetup.StoreAddr.CityStZIP)
            msgBody.AppendLine(vbTab & "Store Phone:     " & vbTab & POSSetup.StoreAddr.Phone)
            msgBody.AppendLine(vbTab & "Receipt Date:    " & vbTab & package.DateEntered)
            msgBody.AppendLine(vbTab & "Tracking Number: " & vbTab & package.TrackNo)
            msgBody.AppendLine(vbTab & "Carrier:         " & vbTab & Carrier.GetByID(_carrierServices, package.Carrier).Name)
            If ser.Name <> "" Then
                msgBody.AppendLine(vbTab & "Service Class:   " & vbTab & ser.Name)
            End If
        Catch ex As Exception
            ErrorHandler.ShowError(ex, System.Reflection.MethodBase.GetCurrentMethod)
            Return ""
        End Try

        Return msgBody.ToString

    End Function

    ''' <summary>
    ''' Copies the drop-off inputs onto the package. The compensation comes from the service when
    ''' one is selected.
    ''' </summary>
    Private Sub FillInDropOff(package As DropOffPackage, ser As Service)
        Try
            package.Weight = nudWeight.Value
            ' Overweight is 1 when the weight is at or above GetHeavyWeight, so with a threshold
            ' of 70 a 70-pound package counts as heavy.
            package.Overweight = IIf(package.Weight >= GetHeavyWeight, 1, 0)
            ' The overweight compensation is chosen by the chkHeavy checkbox, not by the
            ' Overweight flag computed above, so the two can differ.
            If ser IsNot Nothing Then package.Compensation = If(chkHeavy.Checked, ser.OverweightCompensation, ser.Compensation)
            package.ReportedToCarrier = False
            package.NumberofPackages = NudPackages.Value

            ' This is the same placeholder date that FillInReceiving gives DatePickedUp.
            package.DateReported = #1/1/1980#

        Catch ex As Exception
            ErrorHandler.ShowError(ex, System.Reflection.MethodBase.GetCurrentMethod)
        End Try
    End Sub

    ''' <summary>
    ''' Starts a received package as not yet picked up, with an empty picker name and the
    ''' placeholder pickup date. The mailbox and COD amount come from form fields set before Save
    ''' runs.
    ''' </summary>
    Private Sub FillInReceiving(package As ReceivingPackage)
        Try
            package.DatePickedUp = "01/01/1980"
            package.MailBox = _MailBoxNumber
            package.PickedUp = False
            package.PickedUpBy = ""
            ' The stored package type is the ID of the selected ComboItems entry, while the grid
            ' shows the combo's text.
            package.ReceivedPackageType = CType(cmbReceivedPackageType.SelectedItem, ComboItems).ID
            package.CODAmount = _CODAmount
        Catch ex As Exception
            ErrorHandler.ShowError(ex, System.Reflection.MethodBase.GetCurrentMethod)
        End Try
    End Sub


End Class
