Imports Xunit

Public Class DropOffPackageTests
    <Fact>
    Public Sub DropOffPackageWithATrackingNumberAlreadyEnteredIsRefused()
        NewDataFolder()
        Dim trackNo As String = "1Z999AA10123456784"
        Dim package As New DropOffPackage With {.Carrier = 1, .Service = 4, .CustomerID = 12, .TrackNo = trackNo, .NumberofPackages = 2, .Weight = 3.5}
        Dim id As Integer
        Assert.Equal("", package.Add(id))

        Dim again As New DropOffPackage With {.Carrier = 2, .TrackNo = trackNo}
        Dim againID As Integer
        Assert.StartsWith("A package with that tracking number was already entered", again.Add(againID))
        Assert.Equal(0, againID)
    End Sub
End Class
