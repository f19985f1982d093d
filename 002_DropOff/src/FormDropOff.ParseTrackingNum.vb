' Reads the tracking-number box and picks a carrier and service radio button through
' CheckRadioButton, judging by the number's length, its prefix and the digits at fixed positions.
' For some formats it also shortens the box text to a core number, fills the shipper-number box,
' and stores the cut-off pieces and a service code in the form's preTrackNum, postTrackNum and
' ServiceCode members. The branches are tested in order, so the first matching length or prefix
' wins. A number that matches none of them leaves the selections as they were. Any exception from
' slicing or numeric conversion is caught and reported through ErrorHandler.ShowError.
Imports System.Runtime.InteropServices
Imports ReSource
Imports ReSource.Communication
Imports ReSource.Data
Imports ReSource.Data.BaseObjects
Imports ReSource.Base
Imports ReSource.Utility.DebugOnly
Imports ReSource.Data.Tables
Imports ReSource.Controllers

Partial Public Class FormDropOff
    Inherits ReSourceForms.BaseForms.BasePOSForm


#Region "ParseTrackingNum"

    ''' <summary>
    ''' Determine carrier and service type.
    ''' </summary>
    ''' <remarks>
    ''' We have a tracking number in all cases, this can help
    ''' us determine what the carrier and service is when the operator
    ''' does not have a shipper id or alternate ref.
    ''' </remarks>
    Private Sub ParseTrackingNum()

        ' ShortCode1 to ShortCode3 hold GetAlphabet results for digit pairs, and trackCode holds
        ' two digits. Both are used only in the 34-character branch.
        Dim ShortCode1, ShortCode2, ShortCode3 As String
        Dim trackCode As String

        Dim tnBeg As Int16
        Dim shipperIdBeg As Int16
        Dim tnEnd As Int16

        ' Declared as Object but only ever given Boolean values, so the later "= True" and "=
        ' False" tests compare boxed Booleans.
        Dim isPurolator As Object

        Dim trackNum As String
        ' Both offsets come from the untouched box text before any length check. tnEnd marks the
        ' last four characters: for a 32-character entry tnEnd is 28, so characters 28 to 31 form
        ' the trailing piece.
        shipperIdBeg = CShort(txtTrackingNum.Text.Length - TRACKSIZE)
        tnEnd = CShort(txtTrackingNum.Text.Length - 4)

        ' trackNum is a working copy. Later branches slice it while the box text is rewritten
        ' separately.
        trackNum = txtTrackingNum.Text
        isPurolator = False
        Try
            If trackNum.Length = 0 Then Exit Sub

            ' A length of 22 or 23 selects FedEx Ground with no further inspection, and the text
            ' is left as typed.
            If trackNum.Length = 23 Or trackNum.Length = 22 Then
                CheckRadioButton(gbCarrier, "FedEx")
                CheckRadioButton(gbService, "Ground")

            ElseIf trackNum.Length = 18 Then 'UPS
                ' Without the "1Z" prefix, an 18-character number selects nothing. Example:
                ' "1Z12345E0205271688" gives shipper "12345E" from index 2 and service code "02"
                ' from index 8, which is "2nd Day".
                If trackNum.Substring(0, 2) = "1Z" Then
                    txtShipperNum.Text = trackNum.Substring(2, 6)
                    CheckRadioButton(gbCarrier, "UPS")

                    ' Select Case takes the first Case that matches. A code listed in no Case
                    ' leaves the service unchanged, although the carrier is already set.
                    Select Case trackNum.Substring(8, 2)
                        Case "27", "84"
                            CheckRadioButton(gbService, "Next Day")
                        Case "38", "87"
                            CheckRadioButton(gbService, "2nd Day")
                        Case "57", "89"
                            CheckRadioButton(gbService, "3 Day")
                        Case "06", "42", "90"
                            CheckRadioButton(gbService, "Ground")
                        Case "80", "81", "82", "83", "85", _
                             "86", "88", "91", "92", "93", "94", "95"
                            CheckRadioButton(gbService, "International")
                        Case "21", "22", "23" 'UPS NextDay
                            CheckRadioButton(gbService, "Next Day")

                        Case "31", "37" ' UPS 2Day
                            CheckRadioButton(gbService, "2nd Day")

                        Case "01", "09", "13", "15", "24", "25", "28", "29", "30", "32", _
                             "33", "41", "44", "47", "58", "59", "60", "62", "A0", "A1", _
                             "A2", "A3", "A4", "A9", "AA", "AC", "AD", "AE"
                            CheckRadioButton(gbService, "Next Day")

                        Case "02", "07", "11", "18", "19", "35", "36", "52", _
                              "65", "70", "A5", "A6", "AF", "AG" 'UPS 2Day
                            CheckRadioButton(gbService, "2nd Day")

                        Case "12", "16", "39", "40", "50", "71", "A7", "AH"
                            CheckRadioButton(gbService, "3 Day")
                        Case "03", "26", "43", "51", "72", "78", "A8", "AJ"
                            CheckRadioButton(gbService, "Ground")

                        Case "00", "04", "08", "14", "17", "20", "34", "54", _
                              "55", "56", "66", "67", "68", "69", "73", _
                              "75", "76", "77", "79", "96", "97", "98", "99"
                            CheckRadioButton(gbService, "International")
                    End Select
                End If
            ElseIf trackNum.Length = 12 And trackNum.Substring(0, 1) <> "Q" Then 'FEDEX GROUND COD
                ' The service here comes from whatever ServiceCode already holds. Within this
                ' method it is set only by the TRACKSIZE branch and the long-number branch.
                CheckRadioButton(gbCarrier, "FedEx")
                If Me.ServiceCode = "06" Then
                    CheckRadioButton(gbService, "2nd Day")
                Else
                    CheckRadioButton(gbService, "Next Day")
                End If

            ElseIf trackNum.Length = TRACKSIZE And trackNum.Substring(0, 1) <> "Q" Then 'FEDEX COD

                ' Only codes "02", "06" or "20" at index 12 are acted on. On a match, characters
                ' 12 to 15 become postTrackNum and the box is cut to its first 12 characters. If
                ' the number is shorter than 16 characters, Substring throws and control goes to
                ' the Catch.
                If (trackNum.Substring(12, 2) = "02" Or trackNum.Substring(12, 2) = "06" Or trackNum.Substring(12, 2) = "20") Then

                    CheckRadioButton(gbCarrier, "FedEx")
                    ServiceCode = trackNum.Substring(12, 2)
                    postTrackNum = trackNum.Substring(12, 4)
                    txtTrackingNum.Text = trackNum.Substring(0, 12)
                    If Me.ServiceCode = "06" Then
                        CheckRadioButton(gbService, "2nd Day")
                    Else
                        CheckRadioButton(gbService, "Next Day")
                    End If

                End If
            ElseIf trackNum.Substring(0, 1) = "Q" Then 'DHL GROUND
                ' Any remaining number that starts with "Q" lands here. The 12-character and
                ' TRACKSIZE branches exclude "Q", so those lengths also arrive here.
                CheckRadioButton(gbCarrier, "DHL")
                CheckRadioButton(gbService, "Ground")
            ElseIf trackNum.Length = 11 Then 'UPS NextDay
                ' The first character alone picks the service. Only lowercase "k" gives
                ' International. Any other character, including uppercase "K", falls to Next Day,
                ' and the carrier is always "UPS".
                If trackNum.Substring(0, 1) = "N" Then
                    CheckRadioButton(gbCarrier, "UPS")
                    CheckRadioButton(gbService, "Next Day")
                ElseIf trackNum.Substring(0, 1) = "A" Then
                    CheckRadioButton(gbCarrier, "UPS")
                    CheckRadioButton(gbService, "Next Day")
                ElseIf trackNum.Substring(0, 1) = "S" Then
                    CheckRadioButton(gbCarrier, "UPS")
                    CheckRadioButton(gbService, "2nd Day")
                ElseIf trackNum.Substring(0, 1) = "X" Then
                    CheckRadioButton(gbCarrier, "UPS")
                    CheckRadioButton(gbService, "2nd Day")
                ElseIf trackNum.Substring(0, 1) = "k" Then
                    CheckRadioButton(gbCarrier, "UPS")
                    CheckRadioButton(gbService, "International")
                Else
                    CheckRadioButton(gbCarrier, "UPS")
                    CheckRadioButton(gbService, "Next Day")
                End If

            ElseIf trackNum.Length = SHIPNOSIZE Then 'DHL Global
                CheckRadioButton(gbCarrier, "DHL")
                CheckRadioButton(gbService, "International")

            ElseIf trackNum.Length = 34 Then 'PuroLator
                ' For 34 characters, a Puro lator number is recognised either by eleven zeros from
                ' index 23 to the end or by the digit-range test that follows.
                If trackNum.Substring(23, 11) = "00000000000" Then
                    isPurolator = True
                End If
                ' The digits at index 24, 25–26, 27, 28 and 29 must each fall in the listed sets.
                ' AndAlso skips later groups once one fails, but Or evaluates every comparison
                ' inside a group. A non-digit in these positions makes CDbl throw, which sends
                ' control to the Catch.
                If (CDbl(trackNum.Substring(24, 1)) = 0 Or CDbl(trackNum.Substring(24, 1)) = 1) AndAlso _
                   (CDbl(trackNum.Substring(25, 2)) = 0 Or CDbl(trackNum.Substring(25, 2)) = 25 Or _
                    CDbl(trackNum.Substring(25, 2)) = 28 Or CDbl(trackNum.Substring(25, 2)) = 29) AndAlso _
                   (CDbl(trackNum.Substring(27, 1)) = 0 Or CDbl(trackNum.Substring(27, 1)) = 1 Or CDbl(trackNum.Substring(27, 1)) = 2) AndAlso _
                   (CDbl(trackNum.Substring(28, 1)) = 0 Or CDbl(trackNum.Substring(28, 1)) = 1 Or CDbl(trackNum.Substring(28, 1)) = 2) AndAlso _
                   (CDbl(trackNum.Substring(29, 1)) = 0 Or CDbl(trackNum.Substring(29, 1)) = 1 Or CDbl(trackNum.Substring(29, 1)) = 2 Or _
                    CDbl(trackNum.Substring(29, 1)) = 3 Or CDbl(trackNum.Substring(29, 1)) = 4 Or CDbl(trackNum.Substring(29, 1)) = 5 Or _
                    CDbl(trackNum.Substring(29, 1)) = 6) Then
                    isPurolator = True
                End If

                If isPurolator = True Then
                    ' When index 9 is "9", the digit at index 10 sets how many characters to keep
                    ' from index 11: 1 keeps 9 and each step adds one. A "3" therefore keeps
                    ' indexes 11 to 21. Any other digit leaves the box unchanged.
                    If CDbl(trackNum.Substring(9, 1)) = 9 Then
                        If CDbl(trackNum.Substring(10, 1)) = 1 Then
                            txtTrackingNum.Text = trackNum.Substring(11, 9)
                        ElseIf CDbl(trackNum.Substring(10, 1)) = 2 Then
                            txtTrackingNum.Text = trackNum.Substring(11, 10)
                        ElseIf CDbl(trackNum.Substring(10, 1)) = 3 Then
                            txtTrackingNum.Text = trackNum.Substring(11, 11)
                        ElseIf CDbl(trackNum.Substring(10, 1)) = 4 Then
                            txtTrackingNum.Text = trackNum.Substring(11, 12)
                        ElseIf CDbl(trackNum.Substring(10, 1)) = 5 Then
                            txtTrackingNum.Text = trackNum.Substring(11, 13)
                        End If
                    Else
                        ' Three two-digit pairs at index 9, 11 and 13 go through GetAlphabet. The
                        ' box is rebuilt from the three results plus indexes 15 to 23, but only
                        ' when none of the results is "0".
                        ShortCode1 = GetAlphabet(trackNum.Substring(9, 2))
                        ShortCode2 = GetAlphabet(trackNum.Substring(11, 2))
                        ShortCode3 = GetAlphabet(trackNum.Substring(13, 2))
                        If (ShortCode1 <> "0" And ShortCode2 <> "0" And ShortCode3 <> "0") Then
                            txtTrackingNum.Text = (ShortCode1 & ShortCode2 & ShortCode3 & trackNum.Substring(15, 9))
                        End If
                    End If

                    CheckRadioButton(gbCarrier, "Puro lator")

                    ' isPurolator is always True inside this block, so only char 24 decides.
                    ' Any other value leaves the service unselected.
                    If ((isPurolator = True) And (CDbl(trackNum.Substring(24, 1)) = 0)) Then
                        CheckRadioButton(gbService, "Ground")
                    End If

                ElseIf isPurolator = False Then 'FedEx
                    ' The shipper box gets indexes 9 to 18, and trackCode is indexes 20–21. Only
                    ' numbers starting with "1" or "9" are reshaped or given a carrier. Any other
                    ' first character writes the full 34 characters back to the box.
                    txtShipperNum.Text = trackNum.Substring(9, 10)
                    trackCode = trackNum.Substring(20, 2)
                    If trackNum.StartsWith("1") Then
                        shipperIdBeg = 20
                        If trackCode = "00" Then
                            ' Code "00" keeps the first 22 characters in preTrackNum and leaves
                            ' the final 12 as the tracking number.
                            shipperIdBeg = 22
                            preTrackNum = trackNum.Substring(0, shipperIdBeg)
                            trackNum = trackNum.Substring(shipperIdBeg)
                        ElseIf trackCode = "01" Then
                            ' Code "01" splits the same way, then drops the last character and any
                            ' trailing 9s. Example: "123456789999" becomes "12345678999" and then
                            ' "12345678".
                            shipperIdBeg = 22
                            preTrackNum = trackNum.Substring(0, shipperIdBeg)
                            trackNum = trackNum.Substring(shipperIdBeg)
                            trackNum = trackNum.Remove(trackNum.Length - 1, 1)
                            trackNum = trackNum.TrimEnd("9"c)
                        ElseIf Convert.ToInt32(trackCode) >= 10 And Convert.ToInt32(trackCode) <= 99 Then
                            trackNum = trackNum.Substring(shipperIdBeg)
                        End If
                        CheckRadioButton(gbCarrier, "FedEx")
                        CheckRadioButton(gbService, "Next Day")
                    ElseIf trackNum.StartsWith("9") Then
                        ' The splitting rules are the same as in the "1" branch; only the selected
                        ' service differs.
                        shipperIdBeg = 20
                        If trackCode = "00" Then
                            shipperIdBeg = 22
                            preTrackNum = trackNum.Substring(0, shipperIdBeg)
                            trackNum = trackNum.Substring(shipperIdBeg)
                        ElseIf trackCode = "01" Then
                            shipperIdBeg = 22
                            preTrackNum = trackNum.Substring(0, shipperIdBeg)
                            trackNum = trackNum.Substring(shipperIdBeg)
                            trackNum = trackNum.Remove(trackNum.Length - 1, 1)
                            trackNum = trackNum.TrimEnd("9"c)
                        ElseIf Convert.ToInt32(trackCode) >= 10 And Convert.ToInt32(trackCode) <= 99 Then
                            trackNum = trackNum.Substring(shipperIdBeg)
                        End If
                        CheckRadioButton(gbCarrier, "FedEx")
                        CheckRadioButton(gbService, "Ground")
                    End If
                    ' Writes back whichever form trackNum ended in, whether trimmed, cut or whole.
                    txtTrackingNum.Text = trackNum
                End If

            ElseIf (trackNum.Length = 32) Then 'FedEx Ground
                CheckRadioButton(gbCarrier, "FedEx")
                ' Uses the offsets computed at the start, which still match because the box text
                ' has not been changed on this path.
                preTrackNum = txtTrackingNum.Text.Substring(0, shipperIdBeg)
                postTrackNum = txtTrackingNum.Text.Substring(tnEnd, 4)
                txtTrackingNum.Text = txtTrackingNum.Text.Substring(shipperIdBeg, 12)
                CheckRadioButton(gbService, "Next Day")
            ElseIf (trackNum.Length > 23) Then
                ' Any other number longer than 23 characters is acted on only when the two
                ' characters four from the end are "02", "06", "20" or "22". Example: a number
                ' ending "0612" gives ServiceCode "06", postTrackNum "0612" and "2nd Day". Codes
                ' "02", "20" and "22" all give "Next Day".
                If ((trackNum.Substring(trackNum.Length - 4, 2) = "02") Or (trackNum.Substring(trackNum.Length - 4, 2) = "06") Or (trackNum.Substring(trackNum.Length - 4, 2) = "20") Or (trackNum.Substring(trackNum.Length - 4, 2) = "22")) Then
                    CheckRadioButton(gbCarrier, "FedEx")
                    ServiceCode = (trackNum.Substring(tnEnd, 2))
                    preTrackNum = trackNum.Substring(0, shipperIdBeg)
                    postTrackNum = trackNum.Substring(tnEnd, 4)
                    txtTrackingNum.Text = trackNum.Substring(shipperIdBeg, 12)
                    If (ServiceCode = "06") Then
                        CheckRadioButton(gbService, "2nd Day")
                    Else
                        CheckRadioButton(gbService, "Next Day")
                    End If
                End If
            End If
            ' Cleared only on the success path. After a failure, trackNum still holds its value at
            ' the point of the error, and that value appears in the error message.
            trackNum = ""
            ' Lets pending window messages, such as repainting the newly checked buttons, run
            ' before control returns.
            Application.DoEvents()
        Catch exc As Exception
            ' The message includes both the current box text and the working copy, which can
            ' differ once a branch has rewritten either one.
            ErrorHandler.ShowError("TrackField: " & txtTrackingNum.Text & " TrackNum: " & trackNum, exc, System.Reflection.MethodBase.GetCurrentMethod, Nothing)
        End Try

    End Sub

#End Region

End Class
