Imports System.Diagnostics
Imports System.IO
Imports System.Net
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports Xunit

''' <summary>The DHL reporting stand-in, started on a free port of 127.0.0.1 for the DHL tests, with DropOff's setting pointed at it.</summary>
Public Class DhlReportingStandIn
    Implements IDisposable
    Private ReadOnly service As Process

    Public Sub New()
        Dim free As New Sockets.TcpListener(IPAddress.Loopback, 0)
        free.Start()
        Dim port As Integer = CType(free.LocalEndpoint, IPEndPoint).Port
        free.Stop()
        ' The credentials are the sample POS.ini's DHLWebPortalID, DHLWebUserName and DHLWebPassword.
        service = Process.Start(New ProcessStartInfo(Path.Combine(Path.GetDirectoryName(New Uri(GetType(DhlReportingStandIn).Assembly.CodeBase).LocalPath), "DhlReporting.exe"),
                                                     "Port=" & port & " PortalID=1 UserName=mainstreet Password=sample") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim url As String = service.StandardOutput.ReadLine()
        Assert.StartsWith("DHL reporting stand-in at http://127.0.0.1:" & port, url)
        service.StandardOutput.ReadToEndAsync()
        Dim settings As Object = GetType(DropOffCom).Assembly.GetType("DropOff.My.MySettings").GetProperty("Default").GetValue(Nothing)
        settings("DropOff_DhlReporting_WebService") = url.Substring(url.IndexOf("http"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        service.Kill()
    End Sub
End Class

''' <summary>DHL drop-offs, their deletion and the day's close-out, told to the running DHL reporting stand-in.</summary>
Public Class JobsDhl
    Implements IClassFixture(Of DhlReportingStandIn)

    ''' <summary>A fresh store whose shipping setup has an RSA associate ID of its own, so DHL is told of its drop-offs.</summary>
    Private Shared Function NewDhlStore(ByVal rsaId As String) As String
        Dim dataPath As String = NewDataFolder()
        Dim ini As String = Path.Combine(ReSourcePOS.POSData.Folder, "POS.ini")
        File.WriteAllText(ini, Regex.Replace(File.ReadAllText(ini), "(?m)^RSAAssociateID=$", "RSAAssociateID=" & rsaId))
        Return Path.Combine(dataPath, "ARS.MDB")
    End Function

    ''' <summary>Drops off a DHL International package as the clerk does: tracking number, pieces, carrier and service buttons, Add.</summary>
    Private Shared Sub DropOffDhl(ByVal f As FormDropOff, ByVal waybill As String, ByVal pieces As Integer)
        Find(Of TextBox)(f, "txtTrackingNum").Text = waybill
        Find(Of NumericUpDown)(f, "NudPackages").Value = pieces
        Find(Of GroupBox)(f, "gbCarrier").Controls.OfType(Of RadioButton).Single(Function(b) b.Text = "DHL").Checked = True
        Find(Of GroupBox)(f, "gbService").Controls.OfType(Of RadioButton).Single(Function(b) b.Text = "Inter- national").Checked = True
        Mouse(Find(Of Button)(f, "btnAdd"), "OnMouseClick")
    End Sub

    Private Shared Sub SelectOnly(ByVal f As FormDropOff, ByVal waybill As String)
        Dim grid As DataGridView = Find(Of DataGridView)(f, "DataGridView1")
        grid.ClearSelection()
        grid.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("colTrackNo").Value) = waybill).Selected = True
    End Sub

    ''' <summary>D2: a DHL drop-off is saved and logged with DHL, waybill and pieces, and the clerk sees DHL's answer.</summary>
    <Fact>
    Public Sub D2_DhlDropOffIsLoggedWithDhl()
        Dim ars As String = NewDhlStore("RSA-D2")
        Dim status As String = Nothing
        Dialogs.Launch(3, Sub(f)
                              DropOffDhl(f, "4811223344", 2)
                              status = Find(Of TextBox)(f, "txtDHLStatus").Text
                          End Sub)
        Assert.Equal("Waybill 4811223344 (pieces: 2) logged with DHL for pickup on account 960000001.", status)
        Assert.Equal(1, CInt(Execute(ars, "SELECT COUNT(*) FROM ARSPackages WHERE TrackNo = '4811223344' AND Carrier = 4 AND NumberofPackages = 2")))
    End Sub

    ''' <summary>D5: deleting a DHL drop-off takes it off DHL's pickup; one DHL never logged (left from before the RSA ID was set up) is refused, and the clerk is told.</summary>
    <Fact>
    Public Sub D5_DeletedDhlDropOffIsTakenOffTheDhlPickup()
        Dim ars As String = NewDhlStore("RSA-D5")
        Assert.Equal("", New DropOffPackage With {.Carrier = 4, .Service = 11, .TrackNo = "4811220000", .DateEntered = Now, .NumberofPackages = 1}.Add(0))
        Dim messages As New List(Of String)
        Dim status As String = Nothing
        Dialogs.Launch(3, Sub(f)
                              DropOffDhl(f, "4811223355", 1)
                              SelectOnly(f, "4811223355")
                              Click(f, "btnDelete")
                              status = Find(Of TextBox)(f, "txtDHLStatus").Text
                              SelectOnly(f, "4811220000")
                              Click(f, "btnDelete")
                          End Sub, Reply(messages, "OK"))
        Assert.Equal("Waybill 4811223355 removed from the DHL pickup.", status)
        Assert.Equal({"Waybill 4811220000 is not logged with DHL for pickup on account 960000001."}, messages)
        Assert.Equal(0, CInt(Execute(ars, "SELECT COUNT(*) FROM ARSPackages")))
    End Sub

    ''' <summary>D10: the day's close-out counts DHL's pieces, closes them out once the clerk agrees, marks the packages reported and prints the DHL report.</summary>
    <Fact>
    Public Sub D10_DhlCloseOutMarksTheDropOffsReported()
        Dim ars As String = NewDhlStore("RSA-D10")
        Dim messages As New List(Of String)
        Dim status As String = Nothing
        Dialogs.Launch(3, Sub(f)
                              DropOffDhl(f, "4811224401", 1)
                              DropOffDhl(f, "4811224402", 2)
                              Mouse(Find(Of Button)(f, "btnCloseDHL"), "OnMouseClick")
                              status = Find(Of TextBox)(f, "txtDHLStatus").Text
                          End Sub, Reply(messages, "Yes"))
        Assert.Equal({"3 Packages logged on DHL as ready for pickup. Do you wish to close out the pickup and print the report now?"}, messages)
        Assert.Equal("DHL pickup closed out on account 960000001 (pieces: 3).", status)
        Assert.Equal(2, CInt(Execute(ars, "SELECT COUNT(*) FROM ARSPackages WHERE ReportedToCarrier = 1 AND DateReported IS NOT NULL")))
        Assert.Contains("Report=DHLDropOffReport.rpt", File.ReadAllText(Path.Combine(ReSourcePOS.POSData.Folder, "Reports", "1.txt")))
    End Sub
End Class
