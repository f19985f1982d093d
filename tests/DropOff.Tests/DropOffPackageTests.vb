Imports System.Data.Odbc
Imports Xunit

Public Class DropOffPackageTests
    <Fact>
    Public Sub DropOffPackageWithATrackingNumberAlreadyEnteredIsRefused()
        NewDataFolder()
        Dim trackNo As String = "1Z999AA10123456784"
        Dim package As New DropOffPackage With {.Carrier = 1, .Service = 4, .CustomerID = 12, .TrackNo = trackNo, .NumberofPackages = 2, .Weight = 3.5}
        Dim id As Integer
        Assert.Equal("", package.Add(id))

        ' The second package has a different carrier and otherwise only the tracking number, yet
        ' it is still refused, so the same number under another carrier counts as already entered.
        Dim again As New DropOffPackage With {.Carrier = 2, .TrackNo = trackNo}
        Dim againID As Integer
        Assert.StartsWith("A package with that tracking number was already entered", again.Add(againID))
        ' A refused Add leaves its ByRef id untouched at 0.
        Assert.Equal(0, againID)
    End Sub

    <Fact>
    Public Sub DropOffsAreReadWithTheCallersCondition()
        NewDataFolder()
        For Each trackNo As String In {"1Z999AA10123456784", "123456789012"}
            Assert.Equal("", New DropOffPackage With {.Carrier = 1, .Service = 1, .TrackNo = trackNo, .DateEntered = Now}.Add(0))
        Next
        Dim read As New List(Of String)
        Using conn As New OdbcConnection(New DropOffPackage().ConnString)
            conn.Open()
            ' Two drop-offs are stored, but the condition string passed to GetFromDb must limit
            ' the reader to the one row it names.
            Dim rdr As ReSource.Common.SafeDataReader = New DropOffPackage().GetFromDb(conn, "", "TrackNo = '123456789012'")
            While rdr.Read
                read.Add(rdr.GetString("TrackNo"))
            End While
        End Using
        Assert.Equal({"123456789012"}, read)
    End Sub
End Class
