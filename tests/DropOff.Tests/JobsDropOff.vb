Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

''' <summary>Drop-offs (D2), their deletion (D5), browsing (D6) and a re-scanned received package (D7), through the form as the clerk uses it; then the rules they rest on.</summary>
Public Class JobsDropOff
    ''' <summary>
    ''' The UPS number several tests scan or seed; D2 expects it saved as carrier 1, service 1 with
    ''' shipper number 999AA1.
    ''' </summary>
    Private Const Ups As String = "1Z999AA10123456784"

    ''' <summary>Types a number into the tracking box and leaves it, as a scan or Tab does; the form parses it then.</summary>
    Private Shared Sub Scan(ByVal f As FormDropOff, ByVal number As String)
        ' The box is made active before its text changes and then left for txtShipperNum, so that
        ' it raises Leave, where the form parses the number; setting Text alone would not parse
        ' it.
        f.ActiveControl = Find(Of TextBox)(f, "txtTrackingNum")
        Find(Of TextBox)(f, "txtTrackingNum").Text = number
        f.ActiveControl = Find(Of TextBox)(f, "txtShipperNum")
    End Sub

    Private Shared Function Grid(ByVal f As FormDropOff) As DataGridView
        Return Find(Of DataGridView)(f, "DataGridView1")
    End Function

    ''' <summary>The grid's tracking numbers, top to bottom, or only the selected ones'.</summary>
    Private Shared Function Shown(ByVal f As FormDropOff, Optional ByVal selectedOnly As Boolean = False) As String()
        ' With selectedOnly False the Where passes every row, so the filter applies only when
        ' asked; rows keep the grid's top-to-bottom order.
        Return Grid(f).Rows.Cast(Of DataGridViewRow).Where(Function(r) r.Selected OrElse Not selectedOnly).Select(Function(r) CStr(r.Cells("colTrackNo").Value)).ToArray
    End Function

    Private Shared Function Checked(ByVal f As FormDropOff, ByVal group As String) As String
        ' A group with no checked button gives "", which the parsing theory expects for an
        ' unrecognised number; SingleOrDefault would throw if two were checked.
        Return If(Find(Of GroupBox)(f, group).Controls.OfType(Of RadioButton).SingleOrDefault(Function(b) b.Checked)?.Text, "")
    End Function

    Private Shared Sub AddDropOff(ByVal trackNo As String, ByVal entered As Date, Optional ByVal reported As Boolean = False)
        ' Seeds a drop-off straight through the data class, without the form; reported sets
        ' ReportedToCarrier, which decides what D5's Delete may remove.
        Assert.Equal("", New DropOffPackage With {.Carrier = 1, .Service = 1, .TrackNo = trackNo, .DateEntered = entered, .NumberofPackages = 1, .ReportedToCarrier = reported}.Add(0))
    End Sub

    Private Shared Sub AddReceived(ByVal trackNo As String, ByVal entered As Date, Optional ByVal pickedUpBy As String = "")
        ' PickedUp follows from whether a name is given, and DatePickedUp is 1/1/1980 for a
        ' package still waiting, else its entered date.
        Assert.Equal("", New ReceivingPackage With {.Carrier = 1, .Service = 4, .CustomerID = 2, .MailBox = "101", .TrackNo = trackNo, .DateEntered = entered, .ReceivedPackageType = 1,
                                                    .PickedUp = pickedUpBy <> "", .PickedUpBy = pickedUpBy, .DatePickedUp = If(pickedUpBy = "", #1/1/1980#, entered)}.Add(0))
    End Sub

    ''' <summary>D2: each scanned number is parsed to its carrier and service, saved with weight and customer, and sold at the POS; a too-short number is refused first.</summary>
    <Fact>
    Public Sub D2_DropOffsAreParsedSavedAndSoldAtThePOS()
        Dim ars As String = Path.Combine(NewDataFolder(), "ARS.MDB")
        Dim messages As New List(Of String)
        ' Customer 0 opens the form with no customer; the two answers go, in order, to the
        ' customer lookup that Select Customer opens and to the OK of the refusal of "1234".
        Dialogs.Launch(0, Sub(f)
                              Scan(f, Ups)
                              Find(Of NumericUpDown)(f, "nudWeight").Value = 2.5D
                              Mouse(Find(Of Button)(f, "btnSelectCust"), "OnMouseUp")
                              Mouse(Find(Of Button)(f, "btnAdd"), "OnMouseClick")
                              ' The refusal lists a missing carrier and service as well, so after
                              ' a successful Add the short number is checked on an entry with
                              ' neither selected.
                              Scan(f, "1234")
                              Mouse(Find(Of Button)(f, "btnAdd"), "OnMouseClick")
                              ' This FedEx number is saved with CustomerID 0 and weight 1, so
                              ' neither the customer nor the 2.5 weight of the first entry carries
                              ' over to the next.
                              Scan(f, "123456789012")
                              Mouse(Find(Of Button)(f, "btnAdd"), "OnMouseClick")
                          End Sub,
                          Sub(lookup)
                              ' Picks customer 4 by the list item's text; the saved UPS row must
                              ' then carry CustomerID 4.
                              Find(Of ListView)(lookup, "lstCustomers").Items.Cast(Of ListViewItem).Single(Function(i) i.Text = "4").Selected = True
                              Click(lookup, "btnOK")
                          End Sub, Reply(messages, "OK"))
        Assert.Equal({"Please complete data entry. " & vbNewLine & "Tracking number not entered or too short" & vbCrLf & "Carrier not selected" & vbCrLf & "Service not selected for Drop Off"}, messages)
        Assert.Equal(1, CInt(Execute(ars, "SELECT COUNT(*) FROM ARSPackages WHERE TrackNo = '" & Ups & "' AND Carrier = 1 AND Service = 1 AND ShipNo = '999AA1' AND CustomerID = 4 AND Weight = 2.5 AND ReportedToCarrier = 0")))
        Assert.Equal(1, CInt(Execute(ars, "SELECT COUNT(*) FROM ARSPackages WHERE TrackNo = '123456789012' AND Carrier = 2 AND Service = 6 AND CustomerID = 0 AND Weight = 1")))
        ' A total of two rows shows the refused short number was never stored.
        Assert.Equal(2, CInt(Execute(ars, "SELECT COUNT(*) FROM ARSPackages")))
        Assert.Equal("DROPOFF" & vbTab & "1" & vbTab & "Drop Off UPS : " & Ups & vbCrLf & "DROPOFF" & vbTab & "1" & vbTab & "Drop Off FedEx : 123456789012" & vbCrLf,
                     File.ReadAllText(Path.Combine(ReSourcePOS.POSData.Folder, "Sales", "1001.txt")))
        ' The customer is no longer a prospect at the POS.
        Assert.EndsWith("Garcia" & vbTab & vbTab & "2175550103" & vbTab & vbTab & vbTab & "0" & vbTab & "0", File.ReadAllLines(Path.Combine(ReSourcePOS.POSData.Folder, "Customers.txt"))(3))
    End Sub

    ''' <summary>D5: Delete wants a selected package; of two selected drop-offs, the one not yet reported is deleted; the reported one is kept and the clerk told why.</summary>
    <Fact>
    Public Sub D5_OnlyUnreportedDropOffsAreDeleted()
        Dim ars As String = Path.Combine(NewDataFolder(), "ARS.MDB")
        AddDropOff(Ups, Now)
        AddDropOff("123456789012", Now, reported:=True)
        Dim messages As New List(Of String)
        Dim left As String() = Nothing
        Dialogs.Launch(0, Sub(f)
                              ' With nothing selected the first Delete gets the first answer's
                              ' message; SelectAll then takes in both rows, so the second Delete
                              ' removes the unreported Ups row and refuses the reported one.
                              Grid(f).ClearSelection()
                              Click(f, "btnDelete")
                              Grid(f).SelectAll()
                              Click(f, "btnDelete")
                              left = Shown(f)
                          End Sub, Reply(messages, "OK"), Reply(messages, "OK"))
        Assert.Equal({"You must highlight a package before you can delete it.", "You may not delete packages that have already been picked up by the carrier."}, messages)
        ' Both the grid and the table keep only the reported drop-off.
        Assert.Equal({"123456789012"}, left)
        Assert.Equal("123456789012", Execute(ars, "SELECT TrackNo FROM ARSPackages"))
        Assert.Equal(1, CInt(Execute(ars, "SELECT COUNT(*) FROM ARSPackages")))
    End Sub

    ''' <summary>D6: today's drop-offs, then a date range, then all dates; previous and next; the selected tracking numbers copied; unselect; then received and picked-up packages.</summary>
    <Fact>
    Public Sub D6_PackagesAreBrowsed()
        NewDataFolder()
        ' The day's last minute: today's view and the range must reach the end of their last day.
        AddDropOff("T0DAY00001", Today.AddMinutes(24 * 60 - 1))
        ' Five days back lies inside the seven-day range set below; forty days back lies outside
        ' it and shows only with all dates.
        AddDropOff("5DAYS00002", Today.AddDays(-5))
        AddDropOff("40DAYS0003", Today.AddDays(-40))
        AddReceived("RECEIVED04", Now)
        AddReceived("PICKEDUP05", Now, "Ann Lee")
        Dim views As New List(Of String())
        Dim copied As String = Nothing
        Dim pickedUpBy As String = Nothing
        Dialogs.Launch(0, Sub(f)
                              ' The form's first view is today's drop-offs only, and the entry at
                              ' the day's last minute must be in it.
                              views.Add(Shown(f))
                              Find(Of DateTimePicker)(f, "dtShowFrom").Value = Today.AddDays(-7)
                              views.Add(Shown(f))
                              Find(Of CheckBox)(f, "chkAllDates").Checked = True
                              views.Add(Shown(f))
                              ' From no selection the first Next selects the top row (40DAYS0003),
                              ' the second the next row, Previous goes back, Next forward again:
                              ' views 3 to 6.
                              Click(f, "btnUnselectPackages")
                              For Each b As String In {"btnNext", "btnNext", "btnPrevious", "btnNext"}
                                  Click(f, b)
                                  views.Add(Shown(f, True))
                              Next
                              ' Row 0 is added to the selection that the last Next left on
                              ' 5DAYS00002, so the copy holds both numbers.
                              Grid(f).Rows(0).Selected = True
                              ' Raises the grid's cell mouse-enter for column 0, row 1 by
                              ' reflection, as a pointer moving over the grid would, before the
                              ' context menu's first item is clicked.
                              GetType(DataGridView).GetMethod("OnCellMouseEnter", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Grid(f), {New DataGridViewCellEventArgs(0, 1)})
                              Grid(f).ContextMenuStrip.Items(0).PerformClick()
                              copied = Clipboard.GetText()
                              Click(f, "btnUnselectPackages")
                              views.Add(Shown(f, True))
                              ' In receiving mode the list first holds only the package still
                              ' waiting; checking chkPickedUp switches it to the picked-up one,
                              ' whose colPickedUpBy holds the name it was seeded with.
                              Find(Of RadioButton)(f, "radReceiving").Checked = True
                              views.Add(Shown(f))
                              Find(Of CheckBox)(f, "chkPickedUp").Checked = True
                              views.Add(Shown(f))
                              pickedUpBy = CStr(Grid(f).Rows(0).Cells("colPickedUpBy").Value)
                          End Sub)
        Assert.Equal({"T0DAY00001"}, views(0))
        Assert.Equal({"5DAYS00002", "T0DAY00001"}, views(1))
        Assert.Equal({"40DAYS0003", "5DAYS00002", "T0DAY00001"}, views(2))
        Assert.Equal({"40DAYS0003"}, views(3))
        Assert.Equal({"5DAYS00002"}, views(4))
        Assert.Equal({"40DAYS0003"}, views(5))
        Assert.Equal({"5DAYS00002"}, views(6))
        ' The copied order is not asserted: both numbers are ten characters long, so the length
        ' sort ties and the text sort puts "40DAYS0003" before "5DAYS00002".
        Assert.Equal({"40DAYS0003", "5DAYS00002"}, copied.Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries).OrderBy(Function(t) t.Length).ThenBy(Function(t) t))
        Assert.Empty(views(7))
        Assert.Equal({"RECEIVED04"}, views(8))
        Assert.Equal({"PICKEDUP05"}, views(9))
        Assert.Equal("Ann Lee", pickedUpBy)
    End Sub

    ''' <summary>D7: a received package scanned again at the drop-off screen is found on its receiving day and handed to the pickup; the receipt is printed.</summary>
    <Fact>
    Public Sub D7_RescannedReceivedPackageIsOfferedForPickup()
        Dim ars As String = Path.Combine(NewDataFolder(), "ARS.MDB")
        ' Received three days ago at 10:00; scanning its number on the drop-off screen opens the
        ' pickup form, which the one answer handles.
        AddReceived("1Z999AA10323456788", Today.AddDays(-3).AddHours(10))
        Dim shownFrom As Date
        Dialogs.Launch(0, Sub(f)
                              Scan(f, "1Z999AA10323456788")
                              ' Read after the scan: the From date must have moved back to the
                              ' receiving day so that the package is in view.
                              shownFrom = Find(Of DateTimePicker)(f, "dtShowFrom").Value
                          End Sub,
                          Sub(pickup)
                              ' The pickup form offers Mary Jones; the test replaces her with John
                              ' Jones, so the table records the new name while the printed receipt
                              ' still names the package's owner.
                              Assert.Equal("Mary Jones", Find(Of TextBox)(pickup, "txtPickerUpper").Text)
                              Find(Of TextBox)(pickup, "txtPickerUpper").Text = "John Jones"
                              Click(pickup, "btnUse")
                          End Sub)
        Assert.Equal(Today.AddDays(-3), shownFrom.Date)
        Assert.Equal(1, CInt(Execute(ars, "SELECT COUNT(*) FROM ReceivingPackageTbl WHERE PickedUp = 1 AND PickedUpBy = 'John Jones'")))
        Assert.StartsWith("The package for Mary Jones, tracking number (1Z999AA10323456788), was picked up on ",
                          File.ReadAllText(Path.Combine(ReSourcePOS.POSData.Folder, "Receipts", "1.txt")))
    End Sub

    ''' <summary>Each carrier's number forms, scanned on a fresh entry: carrier, service, the number kept and the shipper number.</summary>
    <Theory>
    <InlineData("1Z999AA13812345678", "UPS|2nd Day|1Z999AA13812345678|999AA1")>
    <InlineData("1Z999AA15712345678", "UPS|3 Day|1Z999AA15712345678|999AA1")>
    <InlineData("1Z999AA10323456788", "UPS|Ground|1Z999AA10323456788|999AA1")>
    <InlineData("1Z999AA18012345678", "UPS|Inter- national|1Z999AA18012345678|999AA1")>
    <InlineData("S1234567890", "UPS|2nd Day|S1234567890|")>
    <InlineData("k1234567890", "UPS|Inter- national|k1234567890|")>
    <InlineData("1234567890120600", "FedEx|2nd Day|123456789012|")>
    <InlineData("9622001900000000000000", "FedEx|Ground|9622001900000000000000|")>
    <InlineData("12345678901234569876543210980200", "FedEx|Next Day|987654321098|")>
    <InlineData("123456789012349876543210980601", "FedEx|2nd Day|987654321098|")>
    <InlineData("1000000001234567890900123456789012", "FedEx|Next Day|123456789012|1234567890")>
    <InlineData("Q12345678", "DHL|Ground|Q12345678|")>
    <InlineData("1234567890", "DHL|Inter- national|1234567890|")>
    <InlineData("12345678993ABCDEFGHIJK000000000000", "Puro lator|Ground|ABCDEFGHIJK|")>
    <InlineData("1234567890102031234567800000000000", "Puro lator|Ground|ABC123456780|")>
    <InlineData("ABCDEFGHIJKLMNO", "||ABCDEFGHIJKLMNO|")>
    Public Sub TrackingNumbersAreParsedToCarrierAndService(ByVal number As String, ByVal expected As String)
        NewDataFolder()
        Dim result As String = Nothing
        Dialogs.Launch(0, Sub(f)
                              Scan(f, number)
                              ' The four results are joined with "|" so each InlineData holds them
                              ' in one string; for some forms the number kept in the box differs
                              ' from the one scanned, e.g. "1234567890120600" keeps
                              ' "123456789012".
                              result = String.Join("|", Checked(f, "gbCarrier"), Checked(f, "gbService"), Find(Of TextBox)(f, "txtTrackingNum").Text, Find(Of TextBox)(f, "txtShipperNum").Text)
                          End Sub)
        Assert.Equal(expected, result)
    End Sub

    ''' <summary>Add refuses an entry with its reasons: a blank form quietly, then too long a number, the store's own shipper number, a received package without a customer.</summary>
    <Fact>
    Public Sub AddTellsWhatTheEntryLacks()
        Dim ars As String = Path.Combine(NewDataFolder(), "ARS.MDB")
        Dim messages As New List(Of String)
        Dialogs.Launch(0, Sub(f)
                              ' Add on a blank form shows no box, so the three answers match the
                              ' three later refusals in order.
                              Mouse(Find(Of Button)(f, "btnAdd"), "OnMouseClick")
                              ' Fifty-one characters is one past the maximum of 50; the second
                              ' number is refused as bearing the store's own shipper number.
                              For Each number As String In {New String("A"c, 51), "1Z4W8X260312345678"}
                                  Scan(f, number)
                                  Mouse(Find(Of Button)(f, "btnAdd"), "OnMouseClick")
                              Next
                              ' In receiving mode a parsed number is still refused until a
                              ' customer is chosen.
                              Find(Of RadioButton)(f, "radReceiving").Checked = True
                              Scan(f, "1Z999AA10323456788")
                              Mouse(Find(Of Button)(f, "btnAdd"), "OnMouseClick")
                          End Sub, Reply(messages, "OK"), Reply(messages, "OK"), Reply(messages, "OK"))
        Assert.Equal({"Tracking number too long - maximum length = 50" & vbCrLf & "Carrier not selected" & vbCrLf & "Service not selected for Drop Off",
                      "You cannot enter packages bearing your own shipper number on this screen",
                      "Customer not selected for Receiving"}, messages.Select(Function(m) m.Replace("Please complete data entry. " & vbNewLine, "")))
        ' One query adds the row counts of both tables; 0 means none of the four attempts stored
        ' anything.
        Assert.Equal(0, CInt(Execute(ars, "SELECT (SELECT COUNT(*) FROM ARSPackages) + COUNT(*) FROM ReceivingPackageTbl")))
    End Sub

    ''' <summary>A Leave raised while an earlier one is still busy does nothing, however often it comes.</summary>
    <Fact>
    Public Sub LeavingTheTrackingBoxAgainWhileBusyDoesNothing()
        NewDataFolder()
        Dim carrier As String = Nothing
        Dialogs.Launch(0, Sub(f)
                              ' Setting IsProcessingLeaving to 1 by reflection makes both Leaves
                              ' arrive while the form counts itself busy; it is put back to 0
                              ' before use returns and the form is closed.
                              Dim busy As FieldInfo = GetType(FormDropOff).GetField("IsProcessingLeaving", BindingFlags.NonPublic Or BindingFlags.Instance)
                              busy.SetValue(f, 1)
                              For Each number As String In {Ups, Ups}
                                  Scan(f, number)
                              Next
                              carrier = Checked(f, "gbCarrier")
                              busy.SetValue(f, 0)
                          End Sub)
        Assert.Equal("", carrier)
    End Sub

    ''' <summary>Ctrl+X in the tracking box is the text box's cut, not a command of the screen.</summary>
    <Fact>
    Public Sub CutIsNoScreenCommand()
        NewDataFolder()
        Dim handled As Boolean = True
        Dialogs.Launch(0, Sub(f)
                              Dim track As TextBox = Find(Of TextBox)(f, "txtTrackingNum")
                              f.ActiveControl = track
                              ' Builds a key-down message (&H100) for X aimed at the tracking box,
                              ' with Control+X as keyData, and calls Form.ProcessCmdKey by
                              ' reflection; False means the form left the key to the text box.
                              Dim args As Object() = {System.Windows.Forms.Message.Create(track.Handle, &H100, New IntPtr(Keys.X), IntPtr.Zero), Keys.Control Or Keys.X}
                              handled = GetType(Form).GetMethod("ProcessCmdKey", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, args)
                          End Sub)
        Assert.False(handled)
    End Sub

    ''' <summary>Past five carriers (the receiving-only Other among those left out), and past five services of a carrier, the clerk is told the rest do not fit; the five that do are shown.</summary>
    <Fact>
    Public Sub OnlyFiveCarriersAndServicesFit()
        Dim ars As String = Path.Combine(NewDataFolder(), "ARS.MDB")
        ' Vitran (ID 7) becomes the fifth carrier that fits and Wards (ID 8) the one past it;
        ' Saturday (ID 13) gives carrier 1 a sixth service.
        Execute(ars, "INSERT INTO ARSCarriers (ID, Name, LinkToReportDropoff, AutoReport, ReceivingOnly) VALUES (7, 'Vitran', '', 0, 0)",
                "INSERT INTO ARSCarriers (ID, Name, LinkToReportDropoff, AutoReport, ReceivingOnly) VALUES (8, 'Wards', '', 0, 0)",
                "INSERT INTO ServiceClassesTbl (ID, CarrierID, ServiceClassName, ButtonName, TinyName, Overweight, Compensation, OverweightCompensation) VALUES (13, 1, 'Saturday', 'Saturday', 'SAT', 0, 0, 0)")
        Dim messages As New List(Of String)
        Dim shown As New List(Of String)
        Dialogs.Launch(0, Sub(f)
                              Scan(f, Ups)
                              For Each group As String In {"gbCarrier", "gbService"}
                                  Dim box As GroupBox = Find(Of GroupBox)(f, group)
                                  ' Each group's visibility comes first, then its buttons ordered
                                  ' by Top, so the list reads as the clerk sees the buttons, top
                                  ' to bottom.
                                  shown.Add(box.Visible & " " & String.Join(",", box.Controls.OfType(Of RadioButton).OrderBy(Function(b) b.Top).Select(Function(b) b.Text)))
                              Next
                          End Sub, Reply(messages, "OK"), Reply(messages, "OK"), Reply(messages, "OK"))
        Assert.Equal({"True DHL,FedEx,Puro lator,UPS,Vitran", "True Next Day,2nd Day,3 Day,Ground,Inter- national"}, shown)
        ' Only each message's first line is compared; the three answers take, in order, the Wards
        ' overflow, the Other carrier message and the Saturday overflow.
        Assert.Equal({"Program error - not enough space to show carrier Wards on the screen.", "Attempted to hide or show the Other Carrier, but found no button with that label.",
                      "Program error - not enough space to show service Saturday on the screen."}, messages.Select(Function(m) m.Split({vbCr, vbLf}, StringSplitOptions.None)(0)))
    End Sub
End Class
