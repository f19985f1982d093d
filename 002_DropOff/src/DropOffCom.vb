' Exposes drop-off screens and table checks to COM clients. Launch and LaunchSetup each open a
' Windows form modally and return once it closes. VerifyTables checks the database schema only
' when the running assembly file is newer than the last recorded verification. It runs each
' table's check and then stores the current time, so later calls skip the work until the assembly
' file changes.
Imports System.Runtime.InteropServices

<ComClass(DropOffCom.ClassId, DropOffCom.InterfaceId, DropOffCom.EventsId)> _
Public Class DropOffCom

#Region "COM GUIDs"
    ' These  GUIDs provide the COM identity for this class 
    ' and its COM interfaces. If you change them, existing 
    ' clients will no longer be able to access the class.
    Public Const ClassId As String = "10179492-a829-49c8-a698-e0eb578bf98e"
    Public Const InterfaceId As String = "fb76f383-ea43-4b1b-82c2-02db951bf225"
    Public Const EventsId As String = "634c2624-ed59-47c8-8957-22b71e22490e"
#End Region

    ' A creatable COM class must have a Public Sub New() 
    ' with no parameters, otherwise, the class will not be 
    ' registered in the COM registry and cannot be created 
    ' via CreateObject.
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Opens the drop-off form for the given customer and returns the form's customer number after
    ''' it closes. If anything throws, the message is shown and the Integer result is left at its
    ''' default of 0.
    ''' </summary>
    Public Function Launch(ByVal CurrentCustomer As Integer) As Integer
        Try
            Dim dropOffForm As New FormDropOff
            dropOffForm.CurrentCustomer = CurrentCustomer
            dropOffForm.ShowDialog()
            ' Read after ShowDialog returns, so any customer the form set while open is what the
            ' caller receives.
            Dim CustomerNumber As Integer = dropOffForm.CurrentCustomer
            dropOffForm.Close()
            dropOffForm.Dispose()

            Return CustomerNumber
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Shows the setup form modally and returns 0 once it closes. On an exception the message is
    ''' shown and the Short result defaults to 0.
    ''' </summary>
    Public Function LaunchSetup() As Short
        Try
            Dim setupForm As New FormDropoffSetup
            setupForm.ShowDialog()
            setupForm.Dispose()
            Return 0
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Result codes are 0 for success or nothing to do, -1 for an unexpected error, -2 or -3 for a
    ''' failure reading the verification date, and -4 to -8 for whichever table check failed first.
    ''' </summary>
    Public Shared Function VerifyTables() As Integer
        Dim Carrier As New Carrier
        Dim Services As New Service
        Dim DropOffPkg As New DropOffPackage
        Dim ReceivingPkg As New ReceivingPackage
        Dim DropOffRcvSetup As New DropOffReceivingSetup
        Try
            Dim cmd As Odbc.OdbcCommand
            Dim sql As String

            ' An empty table gives a null maximum, so the fixed early date is used instead and
            ' verification will run.
            sql = "SELECT iif(isnull(max(VerifiedDate)), #11/19/1963#, max(VerifiedDate)) FROM VerificationTbl"
            cmd = New Odbc.OdbcCommand(sql, DropOffRcvSetup.Adapter.SelectCommand.Connection)
            Dim LastVerified As Date
            Try
                cmd.Connection.Open()
                LastVerified = cmd.ExecuteScalar
                cmd.Connection.Close()
            Catch odbcEx As Odbc.OdbcException
                ' The connection opened above is still open here, so the table can be created
                ' directly; LastVerified then takes the same early date.
                If odbcEx.Message.ToLower.Contains("cannot find the input table or query 'verificationtbl'") Then
                    cmd.CommandText = "CREATE TABLE VerificationTbl (VerifiedDate DATETIME)"
                    cmd.ExecuteNonQuery()
                    cmd.Connection.Close()
                    LastVerified = #11/19/1963#
                Else
                    ReSource.Communication.ErrorHandler.ShowError(odbcEx, Reflection.MethodBase.GetCurrentMethod())
                    cmd.Connection.Close()
                    cmd.Dispose()
                    Return -2
                End If
            Catch ex As Exception
                ReSource.Communication.ErrorHandler.ShowError(ex, Reflection.MethodBase.GetCurrentMethod())
                cmd.Connection.Close()
                cmd.Dispose()
                Return -3
            End Try

            Dim AssemblyDate As Date = System.IO.File.GetLastWriteTime(Reflection.Assembly.GetExecutingAssembly.Location)

            ' For example, a DLL rebuilt after the last stored VerifiedDate makes this true, so
            ' all five tables are checked again.
            If LastVerified <= AssemblyDate Then
                ' A failing check returns at once, skipping later tables and the insert below, so
                ' the next call tries again.
                If Carrier.VerifyTable = -1 Then Return -4
                If Services.VerifyTable = -1 Then Return -5
                If DropOffPkg.VerifyTable = -1 Then Return -6
                If ReceivingPkg.VerifyTable = -1 Then Return -7
                If DropOffRcvSetup.VerifyTable = -1 Then Return -8

                cmd.Connection.Open()
                ' The invariant culture gives a stable date text inside the # delimiters whatever
                ' the machine's regional settings.
                cmd.CommandText = "INSERT INTO VerificationTbl VALUES (#" & Date.Now.ToString(Globalization.CultureInfo.InvariantCulture) & "#)"
                cmd.ExecuteNonQuery()
                cmd.Connection.Close()
                cmd.Dispose()
            End If

            cmd.Dispose()
        Catch e As Exception
            ReSource.Communication.ErrorHandler.ShowError(e, Reflection.MethodBase.GetCurrentMethod())
            Return -1
        End Try
        Return 0
    End Function
End Class
