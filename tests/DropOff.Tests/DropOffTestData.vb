Imports System.Data.Odbc
Imports System.IO
Imports System.Text.RegularExpressions
Imports Xunit

' The data classes and the POS stand-in keep their folders in shared state, so the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' A fresh store for each test: the POS stand-in's sample files in a temp folder, and in its Data
''' folder ARS.MDB and Manifest.MDB made from 002_DropOff/data through the Access driver stand-in.
''' </summary>
Public Module DropOffTestData
    Public Function RepoRoot() As String
        Dim dir As New DirectoryInfo(Path.GetDirectoryName(New Uri(GetType(DropOffTestData).Assembly.CodeBase).LocalPath))
        While Not File.Exists(Path.Combine(dir.FullName, "ReSource.slnx"))
            dir = dir.Parent
        End While
        Return dir.FullName
    End Function

    ''' <summary>Makes the store and points the POS stand-in and the data classes at it, as FormDropOff does; returns the data folder.</summary>
    Public Function NewDataFolder() As String
        Dim store As String = Path.Combine(Path.GetTempPath(), "DropOffTests", Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(store)
        For Each f As String In Directory.GetFiles(Path.Combine(RepoRoot, "stubs", "ReSourcePOS", "sample"))
            File.Copy(f, Path.Combine(store, Path.GetFileName(f)))
        Next
        ReSourcePOS.POSData.Folder = store
        Dim dataPath As String = New ReSourcePOS.POSSetupCls().ReturnGlobal().Datapath
        Directory.CreateDirectory(dataPath)
        For Each db As String In {"ARS", "Manifest"}
            Dim sql As String = File.ReadAllText(Path.Combine(RepoRoot, "002_DropOff", "data", db & ".sql"))
            Execute(Path.Combine(dataPath, db & ".MDB"), Regex.Split(sql, ";\s*$", RegexOptions.Multiline))
        Next
        POS.BaseODBCClass.ServerDataPath = dataPath & "\"
        Return dataPath
    End Function

    ''' <summary>Runs each statement on the database file; returns the last one's first value.</summary>
    Public Function Execute(ByVal database As String, ByVal ParamArray statements() As String) As Object
        Dim result As Object = Nothing
        Using conn As New OdbcConnection("Driver={Microsoft Access Driver (*.mdb)};Dbq=" & database)
            conn.Open()
            For Each statement As String In statements
                If statement.Trim <> "" Then result = New OdbcCommand(statement, conn).ExecuteScalar
            Next
        End Using
        Return result
    End Function
End Module
