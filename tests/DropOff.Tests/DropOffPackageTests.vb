Imports Xunit

Public Class DropOffPackageTests
    <Fact>
    Public Sub DropOffPackageIsAddedRefusedAgainLoadedUpdatedAndDeleted()
        NewDataFolder()
        Dim trackNo As String = "1Z999AA10123456784"
        Dim package As New DropOffPackage With {.Carrier = 1, .Service = 4, .CustomerID = 12, .TrackNo = trackNo, .NumberofPackages = 2, .Weight = 3.5}
        Dim id As Integer
        Assert.Equal("", package.Add(id))
        Assert.True(id > 0)

        Dim again As New DropOffPackage With {.Carrier = 2, .TrackNo = trackNo}
        Dim againID As Integer
        Assert.StartsWith("A package with that tracking number was already entered", again.Add(againID))
        Assert.Equal(0, againID)

        Dim loaded As New DropOffPackage
        Assert.Equal(id, loaded.Load(id))
        Assert.Equal(trackNo, loaded.TrackNo)
        Assert.Equal(1, loaded.Carrier)
        Assert.Equal(3.5, loaded.Weight)
        Assert.False(loaded.ReportedToCarrier)

        ' Marked reported the way the drop-off grid does it.
        Dim fields As New List(Of POS.DBField) From {loaded.GetDbFieldByName("ReportedToCarrier"), loaded.GetDbFieldByName("ID")}
        loaded.Adapter.UpdateCommand = loaded.CreateUpdateCommand(fields)
        loaded.ReportedToCarrier = True
        Assert.Equal("", loaded.Update())
        Dim reloaded As New DropOffPackage
        reloaded.Load(id)
        Assert.True(reloaded.ReportedToCarrier)
        Assert.Equal(3.5, reloaded.Weight)

        Assert.Equal("", reloaded.Delete())
        Assert.Equal(0, New DropOffPackage().GetIDFromTrackNum(trackNo))
        Assert.Equal(-1, New DropOffPackage().Load(id))
    End Sub
End Class
