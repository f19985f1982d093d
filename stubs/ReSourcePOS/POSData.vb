' Stand-in for the POS program: where its data files live. Everything it serves is read from, and
' everything DropOff hands it is written to, the folder named by POSData.Folder:
'   POS.ini        settings, INI-like: [Setup], [Store], [Ship] and [Mail] sections of Key=Value
'   Customers.txt  customers, tab-separated with a header line
'   Mailboxes.txt  customers' mailboxes, tab-separated with a header line
'   Sales\<receipt>.txt, Receipts\N.txt, Outbox\N.txt, Reports\N.txt, Help.txt   what it is handed
Imports System.Collections.Generic
Imports System.IO
Imports System.Linq

Public NotInheritable Class POSData
    Private Shared _folder As String

    ''' <summary>The data folder: as set, else the RESOURCEPOS_DATA environment variable, else the current directory.</summary>
    Public Shared Property Folder As String
        Get
            If _folder <> "" Then Return _folder
            If Environ("RESOURCEPOS_DATA") <> "" Then Return Environ("RESOURCEPOS_DATA")
            Return Directory.GetCurrentDirectory()
        End Get
        Set(value As String)
            _folder = value
        End Set
    End Property

    Friend Shared Function FullPath(name As String) As String
        Return Path.Combine(Folder, name)
    End Function

    ''' <summary>The value of Key in [Section] of POS.ini, "" when it is not there.</summary>
    Friend Shared Function Setting(section As String, key As String) As String
        Dim current As String = ""
        For Each line As String In File.ReadAllLines(FullPath("POS.ini"))
            line = line.Trim
            If line.StartsWith("[") Then
                current = line.Trim("["c, "]"c)
            ElseIf Not line.StartsWith(";") AndAlso line.Contains("=") AndAlso String.Equals(current, section, StringComparison.OrdinalIgnoreCase) _
                AndAlso String.Equals(line.Split("="c)(0).Trim, key, StringComparison.OrdinalIgnoreCase) Then
                Return line.Substring(line.IndexOf("="c) + 1).Trim
            End If
        Next
        Return ""
    End Function

    ''' <summary>The rows of a tab-separated file, each a dictionary from the header's column names to its values.</summary>
    Friend Shared Function ReadTable(name As String) As List(Of Dictionary(Of String, String))
        Dim rows As New List(Of Dictionary(Of String, String))
        Dim lines As String() = File.ReadAllLines(FullPath(name))
        Dim header As String() = lines(0).Split(ControlChars.Tab)
        For Each line As String In lines.Skip(1)
            If line.Trim = "" Then Continue For
            Dim values As String() = line.Split(ControlChars.Tab)
            Dim row As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            For i As Integer = 0 To header.Length - 1
                row(header(i).Trim) = If(i < values.Length, values(i).Trim, "")
            Next
            rows.Add(row)
        Next
        Return rows
    End Function

    ''' <summary>A new file's path in a subfolder of the data folder, numbered after the files already there.</summary>
    Friend Shared Function NextFile(subfolder As String) As String
        Dim dir As String = Directory.CreateDirectory(FullPath(subfolder)).FullName
        Dim n As Integer = Directory.GetFiles(dir).Length + 1
        While File.Exists(Path.Combine(dir, n & ".txt"))
            n += 1
        End While
        Return Path.Combine(dir, n & ".txt")
    End Function
End Class
