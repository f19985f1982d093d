' Represents one shipping manifest row from the ShipArc table in Manifest.MDB. The stored date and
' time are kept apart and combined into CloseDateTime, either after Load succeeds or inside
' GetLatestDate. GetLatestDate builds a throwaway Manifest and extends its adapter's select text
' with a subquery for the greatest man_end of one carrier. It returns that row's combined close
' time. The field list is cached in shared state per class.
Imports System.Reflection
Imports System.Data.Odbc
Imports ReSource.Common
Imports ReSource.Communication

Public Class Manifest
    Inherits POS.BaseODBCClass

#Region "Member Variables"
    Private _autokey As Integer

    Protected Shared m_dbFields As New List(Of POS.DBField)
    Private Shared m_NumberOfKeys As Integer
    Private Shared m_KeyName As String

#End Region

#Region "Public Properties"

    <POS.DBFieldAttribute(True, False, True)> _
    Public Overloads Property Autokey() As Integer
        Get
            Return _autokey
        End Get
        Set(ByVal Value As Integer)
            _autokey = Value
        End Set
    End Property

    'Overrides the base DBclass.Dbfields in order to set up the fields
    '  so that they can be DBFiled by the DBControlMapperstatic methods.
    Public Overloads ReadOnly Property DbFields() As List(Of POS.DBField)
        Get

            ' Built on the first read that finds the list empty, so KeyName and NumberOfKeys must
            ' be set before that read.
            If m_dbFields.Count < 1 Then
                m_dbFields = GetDBFields(m_KeyName, m_NumberOfKeys)
            End If

            Return m_dbFields
        End Get
    End Property

    Public Overloads Shared Property NumberOfKeys() As Integer
        Get
            Return m_NumberOfKeys
        End Get
        Set(ByVal Value As Integer)
            m_NumberOfKeys = Value
        End Set
    End Property

    Public Overloads Shared Property KeyName() As String
        Get
            Return m_KeyName
        End Get
        Set(ByVal Value As String)
            m_KeyName = Value
        End Set
    End Property

    'The date contained in the file
    Private _manifestDate As Date
    ''' <summary>
    ''' Stored in the [Date] column. Only its date part is expected, because Load joins it with the
    ''' time below.
    ''' </summary>
    <POS.DBFieldAttribute(False, True, False, 0, 0, "Date")> _
    Public Property ManifestDate() As Date
        Get
            Return _manifestDate
        End Get
        Set(ByVal Value As Date)
            _manifestDate = Value
        End Set
    End Property

    'The time contained in the file
    Private _manifestTime As Date
    <POS.DBFieldAttribute(False, True, False, 0, 0, "Time")> _
    Public Property ManifestTime() As Date
        Get
            Return _manifestTime
        End Get
        Set(ByVal Value As Date)
            _manifestTime = Value
        End Set
    End Property

    'Closing date of shipment
    'Also used to hold the datetime when the manifest was created
    Private _closeDateTime As Date
    ''' <summary>
    ''' Has no DBFieldAttribute. Load and GetLatestDate derive it from ManifestDate and
    ''' ManifestTime.
    ''' </summary>
    Public Property CloseDateTime() As Date
        Get
            Return _closeDateTime
        End Get
        Set(ByVal Value As Date)
            _closeDateTime = Value
        End Set
    End Property

#End Region

    'Constructor
    Public Sub New()
        Try
            DbName = DBPath & "Manifest.MDB"
            TableName = "ShipArc"

            SetConnString()
            _autokey = 0
            ' These string literals convert implicitly to Date. "01/01" reads the same in either
            ' day-month order, and "00:00" gives a time-only value.
            _manifestDate = "01/01/1901"
            _manifestTime = "00:00"

            Adapter = CreateDataAdapter()
        Catch ex As Exception
            ErrorHandler.ShowError(ex, (System.Reflection.MethodInfo.GetCurrentMethod))
        End Try
    End Sub

    ''' <summary>
    ''' A base result of 0 or more counts as success. The combine builds a string such as
    ''' "&lt;date&gt; 14:30:00" and converts it back to Date in the current culture. This works when
    ''' ManifestDate has no time part, and only the time of day of ManifestTime is used.
    ''' </summary>
    Public Overrides Function Load(ByVal key As Integer) As Integer
        Dim id As Integer
        Try
            id = MyBase.Load(key)
            If id >= 0 Then
                'Set Closing DateTime to the manifest and date fields
                CloseDateTime = ManifestDate & " " & ManifestTime.TimeOfDay.ToString

            End If
        Catch ex As Exception
            ErrorHandler.ShowError(ex, MethodBase.GetCurrentMethod)
        End Try

        Return id

    End Function

    Public Shared Function GetLatestDate(ByVal carrierName As String) As Date
        Dim man As New Manifest
        Dim cmd As OdbcCommand = Nothing
        Dim dr As ReSource.Common.SafeDataReader = Nothing
        Dim commandText As String = ""

        Try
            Try
                ' Appends a WHERE clause to the adapter's select text, so that text must not
                ' already have one. The outer filter compares only man_end, so any row holding
                ' that maximum matches, and the loop keeps the last row read.
                commandText = man.Adapter.SelectCommand.CommandText & vbCrLf & _
                            " WHERE man_end = " & _
                            "     (SELECT max(man_end) from  " & man.TableName & _
                            "     where carrier = ?)"

                Dim conn As OdbcConnection = man.Adapter.SelectCommand.Connection
                If conn.State <> ConnectionState.Open Then conn.Open()
                cmd = New OdbcCommand(commandText, conn)
                cmd.Parameters.AddWithValue("@carrier", If(carrierName, ""))
                dr = New ReSource.Common.SafeDataReader(cmd.ExecuteReader)

                While dr.Read
                    man.ManifestDate = dr.GetDateTime("ManifestDate")
                    man.ManifestTime = dr.GetDateTime("ManifestTime")
                    man.CloseDateTime = man.ManifestDate & " " & man.ManifestTime.TimeOfDay.ToString
                End While
                dr.Dispose()
                cmd.Dispose()
                ' Disposes the connection of the temporary Manifest, which is not used again.
                conn.Dispose()
            Catch ex As Exception
                ErrorHandler.ShowError(ex, MethodBase.GetCurrentMethod, commandText)
                If Not dr Is Nothing Then dr.Dispose()
                If Not cmd Is Nothing Then cmd.Dispose()
                man.Adapter.SelectCommand.Connection.Dispose()
                ' A zero date tells the caller the lookup failed.
                Return #12:00:00 AM#
            End Try
        Catch ex As Exception
            ErrorHandler.ShowError(ex, MethodBase.GetCurrentMethod)
            If Not dr Is Nothing Then dr.Dispose()
        End Try


        ' When no row matched, CloseDateTime was never assigned, so the zero date comes back then
        ' as well.
        Return man.CloseDateTime
    End Function

End Class
