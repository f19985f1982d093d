Imports System.Diagnostics
Imports System.Globalization
Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports ReSource.Common
Imports Xunit

''' <summary>D9-D13, D15, D16: reports, DHL close-out without an RSA associate ID, FedEx export, manifest marking, carrier link, setup.</summary>
Public Class JobsReports
    ''' <summary>D9: each Report menu item asks the POS for DropOff.rpt over the shown days (whole days, whatever time the start picker holds), for all carriers or the one named.</summary>
    <Fact>
    Public Sub D9_ReportMenuAsksThePOSForTheDropOffReport()
        NewDataFolder()
        Dim items As String()
        Dialogs.Launch(0, Sub(f)
                              Dim report As ToolStripMenuItem = MenuItem(f, "ReportToolStripMenuItem")
                              items = report.DropDownItems.Cast(Of ToolStripItem).Select(Function(i) i.Text).ToArray
                              Find(Of DateTimePicker)(f, "dtShowFrom").Value = Date.Today.AddHours(10)
                              report.DropDownItems(0).PerformClick()
                              report.DropDownItems.Cast(Of ToolStripItem).Single(Function(i) i.Text = "Drop Off - Puro lator").PerformClick()
                          End Sub)
        Assert.Equal({"Drop Off - All", "Drop Off - DHL", "Drop Off - FDG", "Drop Off - FedEx", "Drop Off - Puro lator", "Drop Off - UPS", "Drop Off - Other"}, items)
        Dim day As String = Date.Today.ToString("yyyy-MM-dd")
        Assert.Equal({"Report=DropOff.rpt", "Database=ARS.mdb", "DoPrint=0", "Num1=0", "Num2=0", "Query1=ALL", "Query2=", "Start=" & day & " 00:00:00", "End=" & day & " 23:59:59",
                      "Text1=960000001", "Text2=", "Text3=Main Street Pack & Ship", "Text4=120 Main Street", "Text5=Springfield", "Text6=IL", "Text7=62701", "Text8=(217) 555-0142", "Text9=", "Text10="},
                     File.ReadAllLines(StoreFile("Reports", "1.txt")))
        Assert.Contains("Query1=PURO LATOR", File.ReadAllLines(StoreFile("Reports", "2.txt")))
    End Sub

    ''' <summary>D10 without an RSA associate ID: the close-out button is hidden, and a click on it only says the setup is incomplete; no report is asked for.</summary>
    <Fact>
    Public Sub D10_DHLCloseOutWithoutRSAAssociateIDIsRefused()
        NewDataFolder()
        Dim messages As New List(Of String)
        Dialogs.Launch(0, Sub(f)
                              Dim closeDHL As Button = Find(Of Button)(f, "btnCloseDHL")
                              Assert.False(closeDHL.Visible)
                              GetType(Control).GetMethod("OnMouseClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(closeDHL, {New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)})
                          End Sub, Reply(messages, "OK"))
        Assert.StartsWith("DHL Reporting functions are only available to DASC shippers.", messages.Single)
        Assert.False(Directory.Exists(StoreFile("Reports")))
    End Sub

    ''' <summary>
    ''' D11: the export asks for an address (a bad one is refused), writes the store line and the FedEx and FDG
    ''' drop-offs of the chosen dates to the CSV on the desktop and mails it to the contact.
    ''' </summary>
    <Fact>
    Public Sub D11_FedExExportWritesTheCsvAndMailsIt()
        NewDataFolder()
        Dim first As Date = DateFunctions.FirstPreviousMonth
        AddDropOff(2, 6, 3, "794612345678", first)
        AddDropOff(3, 9, 0, "61299995669352455466", first.AddMonths(1).AddSeconds(-2))
        AddDropOff(1, 4, 2, "1Z999AA10123456784", first.AddDays(3))
        AddDropOff(2, 8, 2, "794699999999", first.AddMonths(1))
        Dim desktop As String = Directory.CreateDirectory(StoreFile("Desktop")).FullName
        Environment.SetEnvironmentVariable("XDG_DESKTOP_DIR", desktop)
        Dim messages As New List(Of String)
        Try
            Dialogs.Launch(0, Sub(f) MenuItem(f, "ExportToFedExToolStripMenuItem").PerformClick(),
                           Sub(fdx)
                               Find(Of TextBox)(fdx, "txtEmail").Text = "fedex.contact@example"
                               Click(fdx, "btnUse")
                               Find(Of TextBox)(fdx, "txtEmail").Text = "fedex.contact@example.com"
                               Click(fdx, "btnUse")
                           End Sub, Reply(messages, "OK"))
        Finally
            Environment.SetEnvironmentVariable("XDG_DESKTOP_DIR", Nothing)
        End Try
        Assert.Equal({"Must enter a valid email address" & vbCrLf}, messages)
        Dim csv As String = Path.Combine(desktop, "Main Street Pack & Ship DropOff History - " & first.ToString("MM-dd-yy") & " to " & first.AddMonths(1).AddDays(-1).ToString("MM-dd-yy") & ".csv")
        Assert.Equal({"Main Street Pack & Ship,""120 Main Street, Suite 4Springfield, IL 62701"",510000001",
                      "PkgDate,TrackingNumber,ServiceClassName,CustomerName",
                      first.ToString & ",# 794612345678,Next Day,Smith Plumbing - Robert Smith",
                      first.AddMonths(1).AddSeconds(-2).ToString & ",# 61299995669352455466,Ground,"}, File.ReadAllLines(csv))
        Dim mail As String() = File.ReadAllLines(StoreFile("Outbox", "1.txt"))
        Assert.Equal({"From: store@mainstreet.example", "To: fedex.contact@example.com <fedex.contact@example.com>", "Subject: DropOff report for store Main Street Pack & Ship",
                      "Attachment: " & desktop & "\" & Path.GetFileName(csv), "", "The attached file contains the DropOff information recorded at this store for the dates specified."}, mail)
    End Sub

    ''' <summary>
    ''' D12: opening the screen marks reported the drop-offs of AutoReport carriers dated up to the close of their
    ''' latest manifest (highest man_end; FedEx's manifest is named FEDX); the grid shows them checked. In a
    ''' day-first culture too: the screen's dates reach the database as Access reads them. A click on the Reported
    ''' column's header changes no package.
    ''' </summary>
    <Fact>
    Public Sub D12_ManifestMarksDropOffsReported()
        Dim culture As CultureInfo = Thread.CurrentThread.CurrentCulture
        Thread.CurrentThread.CurrentCulture = New CultureInfo("de-DE")
        Try
            ManifestMarksDropOffsReported()
        Finally
            Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub

    Private Sub ManifestMarksDropOffsReported()
        Dim manifest As String = Path.Combine(NewDataFolder(), "Manifest.MDB")
        Dim today As Date = Date.Today
        Dim upsBefore As Integer = AddDropOff(1, 4, 0, "1Z999AA10123456784", today.AddHours(8))
        Dim upsAfter As Integer = AddDropOff(1, 4, 0, "1Z999AA10123456795", today.AddHours(13))
        Dim fedEx As Integer = AddDropOff(2, 6, 0, "794612345678", today.AddHours(9))
        Dim ground As Integer = AddDropOff(3, 9, 0, "61299995669352455466", today.AddHours(9))
        Dim dhl As Integer = AddDropOff(4, 10, 0, "4811223344", today.AddHours(7))
        For Each row As String In {"#12:00#, 5, 'UPS'", "#23:00#, 4, 'UPS'", "#10:00#, 2, 'FEDX'", "#23:59#, 9, 'DHL'"}
            Execute(manifest, "INSERT INTO ShipArc ([Date], [Time], man_end, carrier) VALUES (#" & today.ToString("MM/dd/yyyy", CultureInfo.InvariantCulture) & "#, " & row & ")")
        Next
        Assert.Equal(today.AddHours(12), Global.DropOff.Manifest.GetLatestDate("UPS"))

        Dim shown As New Dictionary(Of String, Object)
        Dialogs.Launch(0, Sub(f)
                              Dim grid As DataGridView = Find(Of DataGridView)(f, "DataGridView1")
                              For Each r As DataGridViewRow In grid.Rows
                                  shown(r.Cells("colTrackNo").Value) = r.Cells("colReportedToCarrier").Value
                              Next
                              grid.CurrentCell = grid.Rows(0).Cells("colReportedToCarrier")
                              ' A header click, as Windows reports it (Mono's grid reports none).
                              GetType(FormDropOff).GetMethod("DataGridView1_CellClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {grid, New DataGridViewCellEventArgs(grid.CurrentCell.ColumnIndex, -1)})
                          End Sub)
        Dim reported = Function(id As Integer)
                           Dim p As New DropOffPackage
                           p.Load(id)
                           Return p.ReportedToCarrier
                       End Function
        Assert.Equal({True, False, True, False, False}, {upsBefore, upsAfter, fedEx, ground, dhl}.Select(reported).ToArray)
        Assert.Equal(Of Object)(True, shown("1Z999AA10123456784"))
        Assert.Equal(Of Object)(False, shown("1Z999AA10123456795"))
    End Sub

    ''' <summary>
    ''' D13: the UPS button on the screen and Check UPS Link in the setup open the link through the shell. Under Mono
    ''' a URL opens nothing, so the link here is a script that records its start.
    ''' </summary>
    <Fact>
    Public Sub D13_CarrierLinkIsOpened()
        Dim data As String = NewDataFolder()
        Dim script As String = Path.Combine(data, "open-link.sh")
        File.WriteAllText(script, "#!/bin/sh" & vbLf & "echo opened >> """ & script & ".log""" & vbLf)
        Process.Start("chmod", "+x """ & script & """").WaitForExit()
        Execute(Path.Combine(data, "ARS.MDB"), "UPDATE ARSCarriers SET LinkToReportDropoff = '" & script & "' WHERE [Name] = 'UPS'")

        Dialogs.Launch(0, Sub(f) Click(f, "btnUpsLink"))
        Dialogs.LaunchSetup(Sub(f)
                                Assert.Equal(script, Find(Of TextBox)(f, "txtUPSLocation").Text)
                                Click(f, "btnCheckLink")
                            End Sub)
        Dim deadline As Date = Date.Now.AddSeconds(10)
        While Not (File.Exists(script & ".log") AndAlso File.ReadAllLines(script & ".log").Length = 2) AndAlso Date.Now < deadline
            Threading.Thread.Sleep(100)
        End While
        Assert.Equal({"opened", "opened"}, File.ReadAllLines(script & ".log"))
    End Sub

    ''' <summary>
    ''' D15: the setup saves a service's compensation (FedEx Ground also sets FDG Ground), the POS option,
    ''' the inventory code (blank is stored as a space), the notice option and the pickup disclaimer.
    ''' </summary>
    <Fact>
    Public Sub D15_SetupSavesItsValues()
        Dim ars As String = Path.Combine(NewDataFolder(), "ARS.MDB")
        Dim saveShown As Boolean = True
        Dialogs.LaunchSetup(Sub(f)
                                Dim carrier As ComboBox = Find(Of ComboBox)(f, "cmbCarrier")
                                carrier.SelectedIndex = 1
                                GetType(ComboBox).GetMethod("OnSelectionChangeCommitted", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(carrier, {EventArgs.Empty})
                                For Each row As DataGridViewRow In Find(Of DataGridView)(f, "detailsDataGridView").Rows
                                    If row.Cells("ServiceClassName").Value = "Ground" Then row.Cells("Compensation").Value = 2.5
                                Next
                                Find(Of RadioButton)(f, "radNoTie").Checked = True
                                Find(Of TextBox)(f, "txtInventoryItem").Text = ""
                                Find(Of RadioButton)(f, "EmailNoticeOptionAsk").Checked = True
                                Find(Of TextBox)(f, "txtPickupDisclaimer").Text = "Photo ID required."
                                Click(f, "btnSave")
                                saveShown = Find(Of Button)(f, "btnSave").Visible
                            End Sub)
        Assert.False(saveShown)
        Assert.Equal({" ", "0", "1", "Photo ID required."}, Values(ars, "ARSSetup", "InvCode", "POSOption", "NoticeOption", "PackagePickupDisclaimer"))
        ' UPS Ground (4) stays; FedEx Ground (8) and FDG Ground (9) take the new compensation.
        Assert.Equal({"0", "2.5", "2.5"}, {4, 8, 9}.Select(Function(id) CStr(Execute(ars, "SELECT Compensation FROM ServiceClassesTbl WHERE ID = " & id))))
    End Sub

    ''' <summary>Setup, of a franchise without UPS: it loads the stored values; Cancel with unsaved edits puts them back and keeps the form open; nothing is written.</summary>
    <Fact>
    Public Sub SetupCancelRestoresTheStoredValues()
        Dim ars As String = Path.Combine(NewDataFolder(), "ARS.MDB")
        Execute(ars, "DELETE FROM ARSCarriers WHERE [Name] = 'UPS'")
        Dim after As String = ""
        Dialogs.LaunchSetup(Sub(f)
                                Find(Of TextBox)(f, "txtInventoryItem").Text = "OTHER"
                                Find(Of RadioButton)(f, "EmailNoticeOptionDontSend").Checked = True
                                Click(f, "btnCancel")
                                after = Find(Of TextBox)(f, "txtInventoryItem").Text & "|" & Find(Of RadioButton)(f, "EmailNoticeOptionSend").Checked & "|" & f.Visible
                            End Sub)
        Assert.Equal("DROPOFF|True|True", after)
        Assert.Equal({"DROPOFF", "0"}, Values(ars, "ARSSetup", "InvCode", "NoticeOption"))
    End Sub

    ''' <summary>D16: from the screen's Setup menu, the receiving-message setup saves the message and nothing else.</summary>
    <Fact>
    Public Sub D16_ReceivingMessageSetupSavesTheMessage()
        Dim ars As String = Path.Combine(NewDataFolder(), "ARS.MDB")
        Dim loaded As String = ""
        Dialogs.Launch(0, Sub(f) MenuItem(f, "SetupToolStripMenuItem").PerformClick(),
                       Sub(setup)
                           Click(setup, "btnSetUpReceivedMessage")
                           setup.Close()
                       End Sub,
                       Sub(message)
                           Dim text As TextBox = Find(Of TextBox)(message, "txtReceivedMessage")
                           loaded = text.Text
                           text.Text = "Your package is here. Please bring photo ID."
                           Click(message, "btnSave")
                           Click(message, "btnClose")
                       End Sub)
        Assert.Equal("A package has arrived for you and is ready to be picked up at the store.", loaded)
        Assert.Equal({"Your package is here. Please bring photo ID.", "DROPOFF", "Packages must be picked up within 30 days."},
                     Values(ars, "ARSSetup", "PackageReceivedMessage", "InvCode", "PackagePickupDisclaimer"))
    End Sub

    ''' <summary>FedEx export dialog: a bad address or a blank message is refused with its reason; a new start date ends the range and the file name at its month's end.</summary>
    <Fact>
    Public Sub FedExDialogRefusesBadAddressesAndNamesTheFileByItsDates()
        NewDataFolder()
        Dim messages As New List(Of String)
        Dim fileName As String = ""
        Dim answers As New List(Of Action(Of Form)) From {
            Sub(fdx)
                Dim email As TextBox = Find(Of TextBox)(fdx, "txtEmail")
                Find(Of DateTimePicker)(fdx, "dtStart").Value = #2/10/2024#
                email.Text = "con tact@example.com"
                Click(fdx, "btnUse")
                email.Text = "contact@example.com"
                Find(Of TextBox)(fdx, "txtMessage").Text = " "
                Click(fdx, "btnUse")
                Find(Of TextBox)(fdx, "txtMessage").Text = "Drop-offs attached."
                fileName = CType(fdx, FormGetFedExInfo).FullFileName
                Click(fdx, "btnUse")
            End Sub, Reply(messages, "OK"), Reply(messages, "OK")}
        Dim result As DialogResult
        Dialogs.Answer(Sub() result = New FormGetFedExInfo With {.StoreName = "Main"}.ShowDialog(), answers.ToArray)
        Assert.Equal(DialogResult.OK, result)
        Assert.Equal({"Must enter a valid email address" & vbCrLf, "Must enter a message for the email body"}, messages)
        Assert.EndsWith("\Main DropOff History - 02-10-24 to 02-29-24.csv", fileName)
    End Sub

    Private Shared Function MenuItem(ByVal f As Form, ByVal name As String) As ToolStripMenuItem
        Dim top As IEnumerable(Of ToolStripMenuItem) = Find(Of MenuStrip)(f, "MenuStrip1").Items.OfType(Of ToolStripMenuItem)
        Return top.Concat(top.SelectMany(Function(i) i.DropDownItems.OfType(Of ToolStripMenuItem))).Single(Function(i) i.Name = name)
    End Function

    ''' <summary>A path in the POS stand-in's store folder.</summary>
    Private Shared Function StoreFile(ByVal ParamArray parts() As String) As String
        Return Path.Combine({ReSourcePOS.POSData.Folder}.Concat(parts).ToArray)
    End Function

    ''' <summary>The columns' values in the table's first row, as text.</summary>
    Private Shared Function Values(ByVal database As String, ByVal table As String, ByVal ParamArray columns() As String) As String()
        Return columns.Select(Function(c) CStr(Execute(database, "SELECT " & c & " FROM " & table))).ToArray
    End Function

    ''' <summary>Stores a drop-off as the screen does; returns its ID.</summary>
    Private Shared Function AddDropOff(ByVal carrier As Integer, ByVal service As Integer, ByVal customer As Integer, ByVal trackNo As String, ByVal entered As Date) As Integer
        Dim id As Integer
        Assert.Equal("", New DropOffPackage With {.Carrier = carrier, .Service = service, .CustomerID = customer, .TrackNo = trackNo, .DateEntered = entered, .NumberofPackages = 1, .Weight = 1}.Add(id))
        Return id
    End Function
End Class
