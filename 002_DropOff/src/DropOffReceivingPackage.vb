' Abstract base for package rows kept in ARS.MDB, shared by drop-off and receiving packages. It
' holds the common columns, and most of its setters raise DBNeedToSave only when the value
' actually changes, so an unchanged assignment does not force a save. GetFromDb builds a carrier
' and service-class report whose WHERE clause comes from BuildWhere, and subclasses splice extra
' columns in through additionalSelect. Subclass constructors set TableName and the adapter, which
' GetIDFromTrackNum and Add both use. Add refuses a tracking number already in the table before
' calling Insert.
Imports System.Data.Odbc
Imports ReSource.Common
Imports System.Reflection
Imports ReSource.Communication

Public MustInherit Class DropOffReceivingPackage
    Inherits POS.BaseODBCClass

    Private m_id As Integer
    <POS.DBFieldAttribute(True, False, True)> _
    Public Overloads Property ID() As Integer
        Get
            ID = m_id
        End Get
        Set(ByVal Value As Integer)
            If m_id <> Value Then DBNeedToSave = True
            m_id = Value
        End Set
    End Property

    Public Const TRACKNUMSIZE As Integer = 50

    Private m_carrier As Integer
    <POS.DBFieldAttribute(False, True, False)> _
    <System.ComponentModel.DefaultValue(-1)> _
    Public Property Carrier() As Integer
        Get
            Carrier = m_carrier
        End Get
        Set(ByVal Value As Integer)
            If m_carrier <> Value Then DBNeedToSave = True
            m_carrier = Value
        End Set
    End Property

    Private m_service As Integer
    <POS.DBFieldAttribute(False, True, False)> _
    <System.ComponentModel.DefaultValue(-1)> _
    Public Property Service() As Integer
        Get
            Service = m_service
        End Get
        Set(ByVal Value As Integer)
            If m_service <> Value Then DBNeedToSave = True
            m_service = Value
        End Set
    End Property

    Private m_customerID As Integer
    <System.ComponentModel.DefaultValue(-1)> _
    <POS.DBFieldAttribute(False, True, False)> _
    Public Property CustomerID() As Integer
        Get
            CustomerID = m_customerID
        End Get
        Set(ByVal Value As Integer)
            If m_customerID <> Value Then DBNeedToSave = True
            m_customerID = Value
        End Set
    End Property

    'Package Tracking Number
    Private _trackNo As String
    <POS.DBFieldAttribute(False, True, False, 50)> _
    Public Property TrackNo() As String
        Get
            TrackNo = _trackNo
        End Get
        Set(ByVal Value As String)
            ' VB string comparison treats Nothing and "" as equal, so replacing Nothing with an
            ' empty string does not mark the object dirty.
            If _trackNo <> Value Then DBNeedToSave = True
            _trackNo = Value
        End Set
    End Property

    Private _shipNo As String
    <POS.DBFieldAttribute(False, True, False, 10)> _
    Public Property ShipNo() As String
        Get
            Return _shipNo
        End Get
        Set(ByVal Value As String)
            If _shipNo <> Value Then DBNeedToSave = True
            _shipNo = Value
        End Set
    End Property

    'When the package was entered
    Private _dateEntered As Date
    ''' <summary>
    ''' The table column is [Date]. GetFromDb aliases it back to DateEntered, BuildWhere filters on
    ''' it, and Add reads it for the duplicate message.
    ''' </summary>
    <POS.DBFieldAttribute(False, True, False, 0, 0, "Date")> _
    Public Property DateEntered() As Date
        Get
            DateEntered = _dateEntered
        End Get
        Set(ByVal Value As Date)
            If _dateEntered <> Value Then DBNeedToSave = True
            _dateEntered = Value
        End Set
    End Property

    ''' <summary>
    ''' Unlike the other setters in this class, this one never sets DBNeedToSave.
    ''' </summary>
    Private _NumberofPackages As Double
    <POS.DBFieldAttribute(False, True, False)> _
    <System.ComponentModel.DefaultValue(-1)> _
    Public Property NumberofPackages() As Double
        Get
            Return _NumberofPackages
        End Get
        Set(ByVal Value As Double)
            _NumberofPackages = Value
        End Set
    End Property
    Private _dateReported As Date
    <POS.DBFieldAttribute(False, True, False, 0, 0, "DateReported")> _
    Public Property DateReported() As Date
        Get
            DateReported = _dateReported
        End Get
        Set(ByVal Value As Date)
            If _dateReported <> Value Then DBNeedToSave = True
            _dateReported = Value
        End Set
    End Property

    ''' <summary>
    ''' Runs before the subclass constructor body, so TableName is still unset here. DateEntered is
    ''' assigned through its property, so the new object is marked as needing a save, because
    ''' Date.Now differs from the initial zero date.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        DbName = DBPath & "ARS.MDB"
        SetConnString()
        DateEntered = Date.Now
    End Sub

    ''' <summary>
    ''' Returns ID, DateEntered, TrackNo, ServiceClassName, CarrierName and CustomerID, then
    ''' additionalSelect verbatim. The inner join drops packages whose Carrier matches no carrier
    ''' row. A missing service only yields a null ServiceClassName, through the left join. Rows sort
    ''' by date, then carrier name, then tracking number. conn must be open, and the caller owns and
    ''' disposes the reader. On error the result is Nothing.
    ''' </summary>
    Public Overridable Function GetFromDb(ByVal conn As odbc.OdbcConnection, _
                              ByVal additionalSelect As String, _
                              Optional ByVal whereCondition As String = "", _
                              Optional ByVal minDate As Date = #12:00:00 AM#, _
                              Optional ByVal maxDate As Date = #12:00:00 AM#) As ReSource.Common.SafeDataReader
        Dim dr As ReSource.Common.SafeDataReader = Nothing

        ' Created only so its TableName can be used in the join and the CarrierName column.
        Dim c As New Carrier

        Try

            Dim commandText As String
            Dim rTable As String = TableName

            ' Access SQL needs the nested parentheses in the FROM clause because it has more than
            ' one join.
            commandText = "SELECT " & rTable & ".[ID], " & rTable & ".[Date] as DateEntered, " & _
               rTable & ".TrackNo, ServiceClassesTbl.ServiceClassName, " & _
               c.TableName & ".Name as CarrierName, " & _
               rTable & ".CustomerID" & vbCrLf & _
               additionalSelect & vbCrLf & _
               "FROM ((" & rTable & vbCrLf & _
               "   INNER JOIN " & c.TableName & " ON " & rTable & ".[Carrier] = " & c.TableName & ".[ID] ) " & vbCrLf & _
               "   LEFT JOIN ServiceClassesTbl ON " & rTable & ".[Service] = ServiceClassesTbl.[ID])  " & vbCrLf & _
               BuildWhere(whereCondition, minDate, maxDate) & _
               "   ORDER BY [Date], ARSCarriers.Name, TrackNo;"

            Dim cmd As New OdbcCommand(commandText, conn)
            dr = New ReSource.Common.SafeDataReader(cmd.ExecuteReader)

        Catch ex As Exception
            ErrorHandler.ShowError(ex, (MethodInfo.GetCurrentMethod))
        Finally
        End Try

        Return dr
    End Function

    ''' <summary>
    ''' Returns the ID of the first row whose TrackNo matches. It returns 0 when no row matches,
    ''' because CInt of Nothing is 0, and also when the query fails. The adapter's select connection
    ''' is opened if needed and left open.
    ''' </summary>
    Public Overridable Function GetIDFromTrackNum(ByVal trackingNumber As String) As Integer

        Dim cmd As OdbcCommand = Nothing
        Dim key As Integer
        Try

            Dim commandText As String = "SELECT [ID] FROM " & TableName & " WHERE TrackNo = ?"
            cmd = New OdbcCommand(commandText, Adapter.SelectCommand.Connection)
            ' ODBC binds ? placeholders by position, so the parameter name is only a label. A
            ' Nothing tracking number is sent as an empty string.
            cmd.Parameters.AddWithValue("@TrackNo", If(trackingNumber, ""))
            If cmd.Connection.State <> ConnectionState.Open Then cmd.Connection.Open()
            key = CInt(cmd.ExecuteScalar)

        Catch ex As Exception
            ErrorHandler.ShowError(ex, (MethodInfo.GetCurrentMethod))
        End Try

        Return key
    End Function

    ''' <summary>
    ''' Returns "" when there is neither a date filter nor an extra condition. Otherwise it returns
    ''' the conditions prefixed by " WHERE ". For example, a minDate at 08:15 with maxDate left zero
    ''' gives [Date] &gt;= #MM/dd/yyyy 08:15:00# AND [Date] &lt;= the EndDay of minDate.
    ''' additionalWhere must not be Nothing; an empty string means no extra condition.
    ''' </summary>
    Protected Function BuildWhere(ByVal additionalWhere As String, _
                                  Optional ByVal minDate As Date = #12:00:00 AM#, _
                                  Optional ByVal maxDate As Date = #12:00:00 AM#) As String

        BuildWhere = ""
        Try

            ' A zero minDate means no date filter at all, and maxDate is then ignored. Dates go in
            ' as Access #...# literals in the invariant culture's month/day/year form.
            If minDate <> #12:00:00 AM# Then
                BuildWhere = TableName & ".[Date] >= #" & minDate.ToString(Globalization.CultureInfo.InvariantCulture) & "#"

                If maxDate = #12:00:00 AM# Then
                    maxDate = minDate
                End If
                ' The upper bound is maxDate, or minDate copied in, passed through
                ' DateFunctions.EndDay.
                maxDate = DateFunctions.EndDay(maxDate)

                BuildWhere &= " AND " & TableName & ".[Date] <= #" & maxDate.ToString(Globalization.CultureInfo.InvariantCulture) & "#"
            End If

            If additionalWhere.Length > 0 Then
                If BuildWhere.Length > 0 Then
                    BuildWhere &= " AND " & additionalWhere
                Else
                    BuildWhere = additionalWhere
                End If
            End If

            If BuildWhere.Trim <> "" Then BuildWhere = " WHERE " & BuildWhere

        Catch ex As Exception
            ErrorHandler.ShowError(ex, MethodBase.GetCurrentMethod)
        End Try
    End Function

    ''' <summary>
    ''' Returns the duplicate notice when any row already has this TrackNo. Otherwise it returns
    ''' whatever Insert returns, and Insert also fills newID. The check runs on the insert
    ''' connection, which is closed afterward on both the normal and the error path.
    ''' </summary>
    Public Overridable Function Add(ByRef newID As Integer) As String

        Add = ""
        Dim myOdbccommand As OdbcCommand = Nothing
        Dim myOdbcReader As OdbcDataReader = Nothing
        Dim sql As String = "SELECT * FROM " & TableName & " WHERE TrackNo = ?;"

        Try

            If Adapter.InsertCommand.Connection.State <> ConnectionState.Open Then Adapter.InsertCommand.Connection.Open()
            myOdbccommand = New OdbcCommand(sql, Adapter.InsertCommand.Connection)
            ' A Nothing TrackNo is checked as an empty string.
            myOdbccommand.Parameters.AddWithValue("@TrackNo", If(TrackNo, ""))
            myOdbcReader = myOdbccommand.ExecuteReader

            If myOdbcReader.Read Then

                ' The earlier entry date is formatted in the current culture.
                Add = "A package with that tracking number was already entered on " & myOdbcReader.GetDateTime(myOdbcReader.GetOrdinal("Date")).ToString & ". Package may not be re-entered."

            Else

                Add = Me.Insert(newID)

            End If

            Adapter.InsertCommand.Connection.Close()
            myOdbcReader.Dispose()

            myOdbccommand.Dispose()

        Catch ex As Exception
            ErrorHandler.ShowError(ex, MethodBase.GetCurrentMethod)
        Finally
            Adapter.InsertCommand.Connection.Close()
            If Not myOdbcReader Is Nothing Then myOdbcReader.Dispose()
            If Not myOdbccommand Is Nothing Then myOdbccommand.Dispose()
        End Try
    End Function

End Class
