' Stand-in for the POS program: the calls DropOff makes into the running POS. Values come from
' POS.ini; what DropOff hands over is written to files in the POSData folder: sales to
' Sales\<receipt>.txt, receipts to Receipts\, mail to Outbox\, report requests to Reports\ and
' help topics to Help.txt.
Imports System.IO
Imports System.Text

Public Class APICls
    Public ReadOnly Property POSFranchise As String
        Get
            Return POSData.Setting("Setup", "POSFranchise")
        End Get
    End Property

    Public ReadOnly Property POSOrigin As String
        Get
            Return POSData.Setting("Setup", "POSOrigin")
        End Get
    End Property

    ''' <summary>The receipt open at the register ([Setup] DropOffReceiptNumber); 0 when none is open.</summary>
    Public ReadOnly Property DropOffReceiptNumber As Integer
        Get
            Return Val(POSData.Setting("Setup", "DropOffReceiptNumber"))
        End Get
    End Property

    ''' <summary>Adds a sale line (inventory code, quantity, description, tab-separated) to the receipt's file.</summary>
    Public Sub PosttoPOS(ReceiptNumber As Integer, InvCode As String, Description As String, Qty As Integer)
        Directory.CreateDirectory(POSData.FullPath("Sales"))
        File.AppendAllText(POSData.FullPath(Path.Combine("Sales", ReceiptNumber & ".txt")), InvCode & vbTab & Qty & vbTab & Description & vbCrLf)
    End Sub

    ''' <summary>Prints the text on the receipt printer: a new file in Receipts.</summary>
    Public Sub PrintReceiptString(Receipt As String)
        File.WriteAllText(POSData.NextFile("Receipts"), Receipt)
    End Sub

    ''' <summary>Sends a mail from the store's account ([Mail] Account): a new file in Outbox. 0 when sent, -1 when no account is set up.</summary>
    Public Function SendMAPIMail(Subject As String, Body As String, ToName As String, ToAddress As String, Attachment As String) As Integer
        Dim account As String = POSData.Setting("Mail", "Account")
        If account = "" Then Return -1
        File.WriteAllText(POSData.NextFile("Outbox"), "From: " & account & vbCrLf & "To: " & ToName & " <" & ToAddress & ">" & vbCrLf &
                          "Subject: " & Subject & vbCrLf & "Attachment: " & Attachment & vbCrLf & vbCrLf & Body)
        Return 0
    End Function

    ''' <summary>Asks for a report: the request, one Name=Value a line, goes to a new file in Reports (no report is rendered).</summary>
    Public Sub DoPrintCrystal(Report As String, Database As String, DoPrint As Integer, Rpt_Num1 As Long, Rpt_Num2 As Long, Rpt_Query1 As String, Rpt_Query2 As String, Rpt_Start As Date, Rpt_End As Date, ParamArray Rpt_Text() As String)
        Dim request As New StringBuilder
        request.AppendLine("Report=" & Report).AppendLine("Database=" & Database).AppendLine("DoPrint=" & DoPrint)
        request.AppendLine("Num1=" & Rpt_Num1).AppendLine("Num2=" & Rpt_Num2).AppendLine("Query1=" & Rpt_Query1).AppendLine("Query2=" & Rpt_Query2)
        request.AppendLine("Start=" & Rpt_Start.ToString("yyyy-MM-dd HH:mm:ss")).AppendLine("End=" & Rpt_End.ToString("yyyy-MM-dd HH:mm:ss"))
        For i As Integer = 0 To Rpt_Text.Length - 1
            request.AppendLine("Text" & (i + 1) & "=" & Rpt_Text(i))
        Next
        File.WriteAllText(POSData.NextFile("Reports"), request.ToString)
    End Sub

    ''' <summary>Records the prospect value in the customer's Prospect column of Customers.txt.</summary>
    Public Sub SetCustomerProspect(CustID As Object, Prospect As Integer)
        Dim lines As String() = File.ReadAllLines(POSData.FullPath("Customers.txt"))
        Dim header As String() = lines(0).Split(ControlChars.Tab)
        Dim idCol As Integer = Array.FindIndex(header, Function(h) h.Trim.ToUpper = "ID")
        Dim prospectCol As Integer = Array.FindIndex(header, Function(h) h.Trim.ToUpper = "PROSPECT")
        For i As Integer = 1 To lines.Length - 1
            Dim values As String() = lines(i).Split(ControlChars.Tab)
            If values(idCol).Trim <> "" AndAlso Val(values(idCol)) = Val(CustID) Then
                values(prospectCol) = Prospect
                lines(i) = String.Join(ControlChars.Tab, values)
            End If
        Next
        File.WriteAllLines(POSData.FullPath("Customers.txt"), lines)
    End Sub

    ''' <summary>Shows a help topic ("About", "Web"): the topic is added to Help.txt.</summary>
    Public Sub DoShowHelp(Topic As String)
        File.AppendAllText(POSData.FullPath("Help.txt"), Topic & vbCrLf)
    End Sub
End Class

Public Class APIClsClass
    Inherits APICls
End Class
