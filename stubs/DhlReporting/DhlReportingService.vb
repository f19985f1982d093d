' Stand-in for the DHL drop-off reporting SOAP web service that DropOff's DhlReporting.WebService
' proxy calls (SOAP 1.1, namespace http://webservices.DotNetNuke.com/), which cannot be had here.
' It listens on 127.0.0.1 only and answers the four calls DropOff makes: RsaAddDropOff,
' RsaDeleteDropOff, RsaDropOffCloseOutReport and RsaDropOffCloseOut. It keeps each account's open
' drop-offs (waybill and pieces) while it runs, refuses a call whose IWebAuthendicationHeader does
' not carry the portal ID, user name and password it is set up with, and writes each answer to the
' console. Settings (App.config, or Name=Value on the command line): Port, PortalID, UserName,
' Password. Start: mono DhlReporting.exe [Port=8731]
Imports System.Collections.Generic
Imports System.Configuration
Imports System.Linq
Imports System.Net
Imports System.Xml.Linq
Imports <xmlns:soap="http://schemas.xmlsoap.org/soap/envelope/">
Imports <xmlns="http://webservices.DotNetNuke.com/">

Module DhlReportingService
    Private ReadOnly Settings As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

    ''' <summary>Each account's open drop-offs (RSA ID and account number): pieces by waybill number.</summary>
    Private ReadOnly OpenDropOffs As New Dictionary(Of String, SortedDictionary(Of String, Integer))

    Sub Main(ByVal args() As String)
        For Each key As String In ConfigurationManager.AppSettings.AllKeys
            Settings(key) = ConfigurationManager.AppSettings(key)
        Next
        For Each arg As String In args.Where(Function(a) a.Contains("="))
            Settings(arg.Substring(0, arg.IndexOf("="c))) = arg.Substring(arg.IndexOf("="c) + 1)
        Next
        Dim listener As New HttpListener
        listener.Prefixes.Add("http://127.0.0.1:" & Settings("Port") & "/")
        listener.Start()
        Console.WriteLine("DHL reporting stand-in at http://127.0.0.1:" & Settings("Port") & "/DesktopModules/IWeb/webservice.asmx")
        Do
            Answer(listener.GetContext())
        Loop
    End Sub

    ''' <summary>Reads one SOAP request, does its work and writes the SOAP answer or a fault.</summary>
    Private Sub Answer(ByVal context As HttpListenerContext)
        Dim reply As XElement
        Try
            Dim request As XDocument = XDocument.Load(context.Request.InputStream)
            Dim body As XElement = request.Root.<soap:Body>.Elements.First
            Dim name As String = body.Name.LocalName
            Dim result As Object = Run(name, request.Root.<soap:Header>.<IWebAuthendicationHeader>.FirstOrDefault, body)
            reply = <soap:Body><%= New XElement(body.Name.Namespace + (name & "Response"), New XElement(body.Name.Namespace + (name & "Result"), result)) %></soap:Body>
            context.Response.StatusCode = 200
        Catch ex As Exception
            Console.WriteLine("Fault: " & ex.Message)
            reply = <soap:Body><soap:Fault><faultcode xmlns="">soap:Client</faultcode><faultstring xmlns=""><%= ex.Message %></faultstring></soap:Fault></soap:Body>
            context.Response.StatusCode = 500
        End Try
        context.Response.ContentType = "text/xml; charset=utf-8"
        Dim envelope As New XDocument(New XDeclaration("1.0", "utf-8", Nothing), <soap:Envelope><%= reply %></soap:Envelope>)
        Using writer As New IO.StreamWriter(context.Response.OutputStream, New Text.UTF8Encoding(False))
            envelope.Save(writer)
        End Using
    End Sub

    ''' <summary>Does one call's work; returns the content of its Result element.</summary>
    Private Function Run(ByVal name As String, ByVal header As XElement, ByVal body As XElement) As Object
        Dim accountNo As String = body.<AccountNo>.Value
        Dim key As String = body.<RsaID>.Value & "|" & accountNo
        If Not OpenDropOffs.ContainsKey(key) Then OpenDropOffs(key) = New SortedDictionary(Of String, Integer)
        Dim open As SortedDictionary(Of String, Integer) = OpenDropOffs(key)
        Dim waybill As String = body.<WaybillNo>.Value
        Dim refusal As String = Nothing
        If header Is Nothing OrElse header.<PortalID>.Value <> Settings("PortalID") OrElse header.<UserName>.Value <> Settings("UserName") OrElse header.<Password>.Value <> Settings("Password") Then
            refusal = "DHL refused the shipping setup's web portal ID, user name or password."
        End If
        Select Case name
            Case "RsaAddDropOff"
                Dim pieces As Integer = CInt(body.<Pieces>.Value)
                If refusal IsNot Nothing Then Return Status(1, refusal)
                If waybill = "" OrElse pieces < 1 Then Return Status(2, "DHL needs a waybill number and at least one piece.")
                If open.ContainsKey(waybill) Then Return Status(3, "Waybill " & waybill & " is already logged with DHL for pickup.")
                open(waybill) = pieces
                Return Status(0, "Waybill " & waybill & " (pieces: " & pieces & ") logged with DHL for pickup on account " & accountNo & ".")
            Case "RsaDeleteDropOff"
                If refusal IsNot Nothing Then Return Status(1, refusal)
                If Not open.Remove(waybill) Then Return Status(4, "Waybill " & waybill & " is not logged with DHL for pickup on account " & accountNo & ".")
                Return Status(0, "Waybill " & waybill & " removed from the DHL pickup.")
            Case "RsaDropOffCloseOutReport"
                If refusal IsNot Nothing Then Throw New UnauthorizedAccessException(refusal)
                Console.WriteLine(name & " " & accountNo & ": " & open.Count & " waybills")
                Return From w In open Select <HipReportData><WaybillNo><%= w.Key %></WaybillNo><Pieces><%= w.Value %></Pieces></HipReportData>
            Case "RsaDropOffCloseOut"
                Dim quantity As Integer = CInt(body.<CloseOutQty>.Value)
                Dim total As Integer = open.Values.Sum
                If refusal IsNot Nothing Then Return Status(1, refusal)
                If total = 0 Then Return Status(5, "There are no DHL drop-offs to close out on account " & accountNo & ".")
                If quantity <> total Then Return Status(6, "DHL has " & total & " pieces logged for pickup, not " & quantity & ": run the close-out again.")
                open.Clear()
                Return Status(0, "DHL pickup closed out on account " & accountNo & " (pieces: " & total & ").")
        End Select
        Throw New NotSupportedException("The DHL reporting stand-in does not answer " & name & ".")
    End Function

    ''' <summary>A StatusMessage's content: StatusCode (0 when done) and the text for the clerk.</summary>
    Private Function Status(ByVal code As Integer, ByVal message As String) As XElement()
        Console.WriteLine(code & " " & message)
        Return {<StatusCode><%= code %></StatusCode>, <StatusMessage><%= message %></StatusMessage>}
    End Function
End Module
