Imports System.IO
Imports Xunit

Public Class DropOffComTests
    ''' <summary>D18: tables missing from an older ARS.MDB are made again, and the check is recorded once.</summary>
    <Fact>
    Public Sub VerifyTablesRestoresMissingTablesAndRecordsTheCheck()
        Dim ars As String = Path.Combine(NewDataFolder(), "ARS.MDB")
        Execute(ars, "DROP TABLE VerificationTbl", "DROP TABLE ReceivingPackageTbl")

        Assert.Equal(0, DropOffCom.VerifyTables())
        Assert.Equal(0, CInt(Execute(ars, "SELECT COUNT(*) FROM ReceivingPackageTbl")))
        Assert.Equal(1, CInt(Execute(ars, "SELECT COUNT(*) FROM VerificationTbl")))

        ' Now the last check is newer than the assembly, so a second call changes nothing.
        Assert.Equal(0, DropOffCom.VerifyTables())
        Assert.Equal(1, CInt(Execute(ars, "SELECT COUNT(*) FROM VerificationTbl")))
    End Sub
End Class
