' Example host: plays the POS program's part in starting the DropOff add-on, and no more. It points
' the POS stand-in (stubs/ReSourcePOS) at the store's folder, makes the store's ARS.MDB and
' Manifest.MDB from 002_DropOff/data when they are missing, then creates DropOff.DropOffCom by name
' and calls Launch with the customer number, or LaunchSetup.
'   DropOffHost [<customer number> | setup] [<store folder>]
' The store folder defaults to "store" beside this program, a copy of stubs/ReSourcePOS/sample.
Imports System.Data.Odbc
Imports System.IO
Imports System.Text.RegularExpressions

Module Host
    Function Main(ByVal args As String()) As Integer
        Dim here As String = AppDomain.CurrentDomain.BaseDirectory
        ReSourcePOS.POSData.Folder = Path.GetFullPath(If(args.Length > 1, args(1), Path.Combine(here, "store")))
        Dim dataPath As String = New ReSourcePOS.POSSetupCls().ReturnGlobal().Datapath
        Directory.CreateDirectory(dataPath)
        For Each db As String In {"ARS", "Manifest"}
            Dim mdb As String = Path.Combine(dataPath, db & ".MDB")
            If File.Exists(mdb) Then Continue For
            Using conn As New OdbcConnection("Driver={Microsoft Access Driver (*.mdb)};Dbq=" & mdb)
                conn.Open()
                For Each statement As String In Regex.Split(File.ReadAllText(Path.Combine(here, "data", db & ".sql")), ";\s*$", RegexOptions.Multiline)
                    If statement.Trim <> "" Then Call New OdbcCommand(statement, conn).ExecuteNonQuery()
                Next
            End Using
        Next

        Dim dropOff As Object = CreateObject("DropOff.DropOffCom")
        If args.Length > 0 AndAlso args(0).ToLower = "setup" Then Return dropOff.LaunchSetup()
        Return dropOff.Launch(If(args.Length > 0, CInt(args(0)), 0))
    End Function
End Module
