Imports System.Globalization
Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' D3 receive, D4 pick up and D8 the notes file, through FormDropOff as the POS opens it, in a US
''' store: amounts are shown, and read back at pickup, in dollars.
''' </summary>
Public Class JobsReceiving
    Implements IDisposable

    Private ReadOnly culture As CultureInfo = Thread.CurrentThread.CurrentCulture
    Private ReadOnly data As String = NewDataFolder()
    Private ReadOnly store As String = ReSourcePOS.POSData.Folder

    Public Sub New()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Thread.CurrentThread.CurrentCulture = culture
    End Sub

    ''' <summary>D3: a COD package for the customer with two mailboxes is saved with its type, amount and chosen box, and the box's address is mailed.</summary>
    <Fact>
    Public Sub D3_ReceivedCodPackageIsSavedAndTheMailboxMailed()
        Dim shown As Object = Nothing
        Dialogs.Launch(0, Sub(f)
                              Receive(f, "1Z999AA10123456784", "UPS", 2)
                              shown = Find(Of DataGridView)(f, "DataGridView1").Rows(0).Cells("colPackageType").Value
                          End Sub, Customer("3"), Mailbox(0), AddressOf CodAmount)
        Assert.Equal("COD ($12.50)", shown)

        Dim p As ReceivingPackage = Stored("1Z999AA10123456784")
        Assert.Equal({3, 3, 1, 1}, {p.CustomerID, p.ReceivedPackageType, p.Carrier, p.Service})
        Assert.Equal("102", p.MailBox)
        Assert.Equal(12.5, p.CODAmount)
        Assert.False(p.PickedUp)
        Dim mail As String = Output("Outbox", "1.txt")
        Assert.Contains("To: Robert Smith <office@smithplumbing.example>" & vbLf & "Subject: UPS Package received at Main Street Pack & Ship", mail)
        Assert.Contains("Dear Robert Smith, " & vbLf & vbLf & vbLf & "For box 102" & vbLf, mail)
        Assert.Contains("NOTE: COD! $12.50 is due on the package", mail)
        Assert.Contains(vbTab & "Tracking Number: " & vbTab & "1Z999AA10123456784" & vbLf & vbTab & "Carrier:         " & vbTab & "UPS" & vbLf & vbTab & "Service Class:   " & vbTab & "Next Day", mail)
    End Sub

    ''' <summary>D4: two COD packages picked up together are marked with who took them, and the receipt lists both and sums the amounts read back from the grid.</summary>
    <Fact>
    Public Sub D4_PickupMarksThePackagesAndPrintsTheReceipt()
        Seed("1Z999AA10123456784", "102", 3, 1234.5)
        Seed("Q123456789", "103", 3, 12.5)
        Dim messages As New List(Of String)
        Dialogs.Launch(0, Sub(f)
                              Find(Of RadioButton)(f, "radReceiving").Checked = True
                              Find(Of DataGridView)(f, "DataGridView1").SelectAll()
                              Click(f, "btnPickup")
                          End Sub, Reply(messages, "Yes"), AddressOf PatJonesPicksUp)
        Assert.Equal({"All packages will be recorded as being picked up by the same person.  Continue?"}, messages)

        For Each trackNo As String In {"1Z999AA10123456784", "Q123456789"}
            Dim p As ReceivingPackage = Stored(trackNo)
            Assert.True(p.PickedUp)
            Assert.Equal("Pat Jones", p.PickedUpBy)
            Assert.Equal(Date.Today, p.DatePickedUp.Date)
        Next
        Dim receipt As String = Output("Receipts", "1.txt")
        Assert.StartsWith("The packages for Robert Smith, tracking numbers (", receipt)
        Assert.Contains("), were picked up on " & Date.Today.ToString("M/d/yyyy"), receipt)
        Assert.Contains("For boxes: ", receipt)
        Assert.Contains("Total COD charges: $1,247.00" & vbLf, receipt)
    End Sub

    ''' <summary>D8: packages whose tracking number is in ReceivingNotes.txt are flagged; the notes button opens the file in Notepad for the first selected flagged package, else says there is no note.</summary>
    <Fact>
    Public Sub D8_NotesFileFlagsPackagesAndOpensInNotepad()
        Seed("1Z999AA10123456784", "102", 1, 0)
        Seed("Q123456789", "103", 1, 0)
        Dim notes As String = Path.Combine(data, "ReceivingNotes.txt")
        File.WriteAllText(notes, "12/15/2026  q123456789" & vbTab & "Robert Smith" & vbTab & "Left at the back door" & vbCrLf)
        ' Notepad: a script that records the file it is asked to open.
        Dim bin As String = Directory.CreateDirectory(Path.Combine(store, "bin")).FullName
        File.WriteAllText(Path.Combine(bin, "notepad"), "#!/bin/sh" & vbLf & "echo ""$*"" > """ & Path.Combine(store, "opened.txt") & """" & vbLf)
        Process.Start("chmod", "+x " & Path.Combine(bin, "notepad")).WaitForExit()
        Dim searchPath As String = Environment.GetEnvironmentVariable("PATH")
        Environment.SetEnvironmentVariable("PATH", bin & Path.PathSeparator & searchPath)
        Dim flags As New List(Of String)
        Dim messages As New List(Of String)
        Dialogs.Launch(0, Sub(f)
                              Find(Of RadioButton)(f, "radReceiving").Checked = True
                              Dim grid As DataGridView = Find(Of DataGridView)(f, "DataGridView1")
                              For Each row As DataGridViewRow In grid.Rows
                                  flags.Add(row.Cells("colTrackNo").Value & "=" & row.Cells("colHasNote").Value)
                              Next
                              ' The package without a note first: Notepad's keys then reach no message box.
                              For Each row As DataGridViewRow In grid.Rows.Cast(Of DataGridViewRow).OrderBy(Function(r) r.Cells("colHasNote").Value)
                                  grid.ClearSelection()
                                  row.Selected = True
                                  Click(f, "btnNotes")
                              Next
                          End Sub, Reply(messages, "OK"))
        Environment.SetEnvironmentVariable("PATH", searchPath)
        Assert.Equal({"1Z999AA10123456784=", "Q123456789=**"}, flags.OrderBy(Function(s) s))
        Assert.Equal({"The first selected package has no notes in the notes file."}, messages)
        Dim opened As New FileInfo(Path.Combine(store, "opened.txt"))
        For i As Integer = 1 To 100
            opened.Refresh()
            If opened.Exists AndAlso opened.Length > 0 Then Exit For
            Thread.Sleep(50)
        Next
        Assert.Equal(notes, File.ReadAllText(opened.FullName).Trim)
    End Sub

    ''' <summary>One package picked up alone: singular wording, its box, no COD line, the disclaimer, the signature lines and ReceiptFeedLines + 7 blank lines.</summary>
    <Fact>
    Public Sub ReceiptForOnePackageWithoutCod()
        Seed("1Z999AA10123456784", "103", 1, 0)
        Dialogs.Launch(0, Sub(f)
                              Find(Of RadioButton)(f, "radReceiving").Checked = True
                              Find(Of DataGridView)(f, "DataGridView1").Rows(0).Selected = True
                              Click(f, "btnPickup")
                          End Sub, Sub(d) Click(d, "btnUse"))
        Dim picked As Date = Stored("1Z999AA10123456784").DatePickedUp
        Assert.Equal("The package for Robert Smith, tracking number (1Z999AA10123456784), was picked up on " & picked & " by Smith Plumbing." & vbLf & vbLf &
                     "For box: 103" & vbLf & vbLf &
                     "Packages must be picked up within 30 days." & vbLf & vbLf & vbLf & vbLf & vbLf &
                     "X" & New String("_"c, 36) & vbLf & vbLf & vbLf & "Print Name" & New String("_"c, 27) & vbLf & String.Concat(Enumerable.Repeat(vbLf, 10)),
                     Output("Receipts", "1.txt"))
    End Sub

    ''' <summary>NoticeOption: 0 mails without asking, 1 asks first (Yes mails, No does not), any other value never mails.</summary>
    <Theory>
    <InlineData(1, "Yes", True)>
    <InlineData(1, "No", False)>
    <InlineData(2, Nothing, False)>
    Public Sub NoticeOptionDecidesTheMail(ByVal noticeOption As Integer, ByVal answer As String, ByVal mailed As Boolean)
        Execute(Path.Combine(data, "ARS.MDB"), "UPDATE ARSSetup SET NoticeOption = " & noticeOption)
        Dim messages As New List(Of String)
        Dim answers As New List(Of Action(Of Form)) From {Customer("2")}
        If answer IsNot Nothing Then answers.Add(Reply(messages, answer))
        Dialogs.Launch(0, Sub(f) Receive(f, "123456789012", "FedEx", 1), answers.ToArray)
        If answer IsNot Nothing Then Assert.Equal("Would you like to send an Email to this customer notifying them that they have received a package?" & vbLf & vbLf & "The Email address found for this customer is: mary.jones@example.com", messages.Single.Replace(vbCrLf, vbLf))
        Assert.Equal(2, Stored("123456789012").ReceivedPackageType)
        Assert.Equal(mailed, Directory.Exists(Path.Combine(store, "Outbox")))
    End Sub

    ''' <summary>A double-click on no mailbox only asks for one; a box without an address mails nobody; a carrier without services gives a subject without its name and no service line; a refused mail is reported.</summary>
    <Fact>
    Public Sub MailRules()
        Dialogs.Launch(0, Sub(f)
                              Receive(f, "ABCD1234", "Other", 0)
                              Receive(f, "ABCD5678", "Other", 0)
                              File.WriteAllText(Path.Combine(store, "POS.ini"), File.ReadAllText(Path.Combine(store, "POS.ini")).Replace("Account=store@mainstreet.example", "Account="))
                              Receive(f, "ABCD9012", "Other", 0)
                          End Sub, Customer("3"),
                          Sub(d)
                              Raise(Find(Of ListBox)(d, "lstBoxes"), "OnDoubleClick", EventArgs.Empty)
                              Assert.Equal(DialogResult.None, d.DialogResult)
                              Mailbox(1)(d)
                          End Sub, Sub(d) Click(d, "OK"), Customer("3"), Mailbox(0), Customer("3"), Mailbox(0),
                          Sub(d)
                              Assert.Equal("Failed to send email notifying customer of package received" & vbCrLf & "SendMAPIMail Status =  not logged in to email provider.", Message(d))
                              Click(d, "OK")
                          End Sub)
        Dim mail As String = Output("Outbox", Path.GetFileName(Directory.GetFiles(Path.Combine(store, "Outbox")).Single))
        Assert.Contains("Subject: Package received at Main Street Pack & Ship" & vbLf, mail)
        Assert.DoesNotContain("NOTE: COD!", mail)
        Assert.EndsWith(vbTab & "Carrier:         " & vbTab & "Other" & vbLf, mail)
        Assert.Equal({"103", "102", "102"}, {"ABCD1234", "ABCD5678", "ABCD9012"}.Select(Function(t) Stored(t).MailBox))
    End Sub

    ''' <summary>Receives a package as a clerk does: scans the number (leaving the box parses it), picks a carrier if the number did not, the customer (and mailbox when asked), the package type (and COD amount when asked), and clicks Add.</summary>
    Private Shared Sub Receive(ByVal f As FormDropOff, ByVal trackNo As String, ByVal carrier As String, ByVal packageType As Integer)
        Find(Of RadioButton)(f, "radReceiving").Checked = True
        Dim track As TextBox = Find(Of TextBox)(f, "txtTrackingNum")
        track.Text = trackNo
        Raise(track, "OnLeave", EventArgs.Empty)
        Find(Of GroupBox)(f, "gbCarrier").Controls.OfType(Of RadioButton).Single(Function(b) b.Text = carrier).Checked = True
        Raise(Find(Of Button)(f, "btnSelectCust"), "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        Dim types As ComboBox = Find(Of ComboBox)(f, "cmbReceivedPackageType")
        types.SelectedIndex = packageType
        Raise(types, "OnLeave", EventArgs.Empty)
        Raise(Find(Of Button)(f, "btnAdd"), "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
    End Sub

    Private Shared Sub Raise(ByVal c As Control, ByVal method As String, ByVal e As EventArgs)
        c.GetType.GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {e})
    End Sub

    ''' <summary>Answers the POS customer lookup with this customer number.</summary>
    Private Shared Function Customer(ByVal number As String) As Action(Of Form)
        Return Sub(d)
                   Find(Of ListView)(d, "lstCustomers").Items.Cast(Of ListViewItem).Single(Function(i) i.Text = number).Selected = True
                   Click(d, "btnOK")
               End Sub
    End Function

    Private Shared Function Mailbox(ByVal index As Integer) As Action(Of Form)
        Return Sub(d)
                   Find(Of ListBox)(d, "lstBoxes").SelectedIndex = index
                   Click(d, "btnUse")
               End Sub
    End Function

    Private Shared Sub CodAmount(ByVal d As Form)
        Find(Of NumericUpDown)(d, "NumericUpDown1").Value = 12.5D
        Click(d, "btnUse")
    End Sub

    Private Shared Sub PatJonesPicksUp(ByVal d As Form)
        Find(Of TextBox)(d, "txtPickerUpper").Text = "Pat Jones"
        Click(d, "btnUse")
    End Sub

    ''' <summary>A package received today for customer 3 through the data class.</summary>
    Private Shared Sub Seed(ByVal trackNo As String, ByVal box As String, ByVal packageType As Integer, ByVal cod As Double)
        Dim p As New ReceivingPackage With {.Carrier = 1, .Service = 1, .CustomerID = 3, .TrackNo = trackNo, .ShipNo = "", .MailBox = box, .PickedUpBy = "",
                                            .DatePickedUp = #1/1/1980#, .ReceivedPackageType = packageType, .CODAmount = cod}
        Assert.Equal("", p.Add(0))
    End Sub

    ''' <summary>A file the POS stand-in wrote, with Windows line ends as Unix ones (the code mixes vbCrLf and AppendLine).</summary>
    Private Function Output(ByVal folder As String, ByVal name As String) As String
        Return File.ReadAllText(Path.Combine(store, folder, name)).Replace(vbCrLf, vbLf)
    End Function

    Private Shared Function Stored(ByVal trackNo As String) As ReceivingPackage
        Dim p As New ReceivingPackage
        p.Load(p.GetIDFromTrackNum(trackNo))
        Return p
    End Function
End Class
