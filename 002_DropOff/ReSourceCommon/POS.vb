Imports System.Data.Odbc
Imports System.Reflection
Imports ReSource.Communication

Namespace POS

    ''' <summary>
    ''' Marks a data-class property as a table column. isKey marks the key the row is found by,
    ''' include puts the column in the generated select, insert, load and table check, autoNumber
    ''' leaves its value to the database, size is a text length (over 255 makes a memo), and
    ''' columnName names the table column when it differs from the property.
    ''' </summary>
    <AttributeUsage(AttributeTargets.Property)> _
    Public Class DBFieldAttribute
        Inherits Attribute

        Public Sub New(Optional ByVal isKey As Boolean = False, Optional ByVal include As Boolean = False, _
                       Optional ByVal autoNumber As Boolean = False, Optional ByVal size As Integer = 0, _
                       Optional ByVal precision As Integer = 0, Optional ByVal columnName As String = "")
            Me.IsKey = isKey
            Me.Include = include
            Me.AutoNumber = autoNumber
            Me.Size = size
            Me.Precision = precision
            Me.ColumnName = columnName
        End Sub

        Public Property IsKey As Boolean
        Public Property Include As Boolean
        Public Property AutoNumber As Boolean
        Public Property Size As Integer
        Public Property Precision As Integer
        Public Property ColumnName As String
    End Class

    ''' <summary>
    ''' One attributed property of a data class and the table column it is stored in.
    ''' </summary>
    Public Class DBField
        Public Sub New(ByVal prop As PropertyInfo, ByVal info As DBFieldAttribute)
            Me.PropertyInfo = prop
            Me.Info = info
        End Sub

        Public Property PropertyInfo As PropertyInfo
        Public Property Info As DBFieldAttribute

        Public ReadOnly Property Name As String
            Get
                Return PropertyInfo.Name
            End Get
        End Property

        Public ReadOnly Property ColumnName As String
            Get
                Return If(Info.ColumnName = "", PropertyInfo.Name, Info.ColumnName)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Base of the data classes kept in Access files over ODBC. A subclass sets DbName (under
    ''' DBPath) and TableName, then calls SetConnString and CreateDataAdapter; the columns come from
    ''' its DBFieldAttribute properties. Insert, Update and Delete return "" or the error text.
    ''' </summary>
    Public MustInherit Class BaseODBCClass

        ''' <summary>Folder of the data files, ending in a path separator.</summary>
        Public Shared Property ServerDataPath As String
        Public Shared Property Franchise As String
        Public Shared Property Origin As String
        Public Shared Property NumberOfKeys As Integer
        Public Shared Property KeyName As String

        Private m_connString As String

        Public Property DbName As String
        Public Property TableName As String
        Public Property Adapter As OdbcDataAdapter
        Public Property DBNeedToSave As Boolean

        Public ReadOnly Property DBPath As String
            Get
                Return ServerDataPath
            End Get
        End Property

        Public ReadOnly Property ConnString As String
            Get
                Return m_connString
            End Get
        End Property

        Public ReadOnly Property DbFields As List(Of DBField)
            Get
                Return GetDBFields(KeyName, NumberOfKeys)
            End Get
        End Property

        ''' <summary>The fields the base reads and checks: the keys and the included ones.</summary>
        Private ReadOnly Property Columns As List(Of DBField)
            Get
                Return DbFields.FindAll(Function(f) f.Info.IsKey Or f.Info.Include)
            End Get
        End Property

        ''' <summary>
        ''' Text to put after WHERE: the carriers of this franchise and origin, and those set for
        ''' every franchise or origin (left NULL).
        ''' </summary>
        Public Shared Function GetFranchiseOriginWhereClause() As String
            Return "((Franchise = '" & If(Franchise, "").Replace("'", "''") & "' OR Franchise IS NULL)" & _
                   " AND (Origin = '" & If(Origin, "").Replace("'", "''") & "' OR Origin IS NULL))"
        End Function

        Public Sub SetConnString()
            m_connString = "Driver={Microsoft Access Driver (*.mdb)};Dbq=" & DbName
        End Sub

        ''' <summary>
        ''' The attributed properties, keys first. keyName and numberOfKeys are taken as the
        ''' subclasses pass them (Nothing and 0): the keys come from the attributes.
        ''' </summary>
        Public Function GetDBFields(ByVal keyName As String, ByVal numberOfKeys As Integer) As List(Of DBField)
            Dim fields As New List(Of DBField)
            For Each p As PropertyInfo In Me.GetType.GetProperties
                Dim info As DBFieldAttribute = Attribute.GetCustomAttribute(p, GetType(DBFieldAttribute))
                If info IsNot Nothing Then fields.Add(New DBField(p, info))
            Next
            Return fields.OrderBy(Function(f) Not f.Info.IsKey).ToList
        End Function

        Public Function GetDbFieldByName(ByVal propertyName As String) As DBField
            Return DbFields.Find(Function(f) f.Name = propertyName)
        End Function

        ''' <summary>
        ''' Select (keys and included columns, each under its property's name, no WHERE) and insert
        ''' (included columns the database does not number) on one connection.
        ''' </summary>
        Public Function CreateDataAdapter() As OdbcDataAdapter
            Dim conn As New OdbcConnection(ConnString)
            Dim inserted As List(Of DBField) = DbFields.FindAll(Function(f) f.Info.Include And Not f.Info.AutoNumber)
            Dim da As New OdbcDataAdapter("SELECT " & String.Join(", ", Columns.Select(Function(f) "[" & f.ColumnName & "]" & _
                                          If(f.ColumnName = f.Name, "", " AS [" & f.Name & "]"))) & " FROM " & TableName, conn)
            da.InsertCommand = NewCommand("INSERT INTO " & TableName & " (" & String.Join(", ", inserted.Select(Function(f) "[" & f.ColumnName & "]")) & _
                                          ") VALUES (" & String.Join(", ", inserted.Select(Function(f) "?")) & ")", inserted, conn)
            Return da
        End Function

        ''' <summary>Writes the given fields of the row found by the last field, the key.</summary>
        Public Function CreateUpdateCommand(ByVal fields As List(Of DBField)) As OdbcCommand
            Return NewCommand("UPDATE " & TableName & " SET " & Assignments(fields.Take(fields.Count - 1)) & _
                              " WHERE " & Assignments({fields.Last}), fields, Adapter.SelectCommand.Connection)
        End Function

        ''' <summary>Writes the given fields into every row of the table.</summary>
        Public Function CreateUpdateCommand_ALL_ROWS(ByVal fields As List(Of DBField)) As OdbcCommand
            Return NewCommand("UPDATE " & TableName & " SET " & Assignments(fields), fields, Adapter.SelectCommand.Connection)
        End Function

        ''' <summary>Fills the properties from the row with this key: the key, or -1 when there is none.</summary>
        Public Overridable Function Load(ByVal key As Integer) As Integer
            Dim conn As OdbcConnection = Adapter.SelectCommand.Connection
            Dim wasOpen As Boolean = conn.State = ConnectionState.Open
            Try
                Dim cmd As New OdbcCommand(Adapter.SelectCommand.CommandText & " WHERE " & Assignments(DbFields.FindAll(Function(f) f.Info.IsKey)), conn)
                cmd.Parameters.AddWithValue("@key", key)
                If Not wasOpen Then conn.Open()
                Using dr As OdbcDataReader = cmd.ExecuteReader
                    If Not dr.Read Then Return -1
                    For Each f As DBField In Columns
                        Dim value As Object = dr(f.Name)
                        If Not IsDBNull(value) Then f.PropertyInfo.SetValue(Me, Convert.ChangeType(value, f.PropertyInfo.PropertyType), Nothing)
                    Next
                End Using
                Return key
            Catch ex As Exception
                ErrorHandler.ShowError(ex, MethodBase.GetCurrentMethod)
                Return -1
            Finally
                If Not wasOpen Then conn.Close()
            End Try
        End Function

        ''' <summary>Adds the row; newID gets the number the database gave it.</summary>
        Public Function Insert(ByRef newID As Integer) As String
            Return Execute(Adapter.InsertCommand, True, newID)
        End Function

        ''' <summary>Runs the Adapter's UpdateCommand with the current property values.</summary>
        Public Function Update() As String
            Return Execute(Adapter.UpdateCommand, False, 0)
        End Function

        ''' <summary>Deletes the row with the current key.</summary>
        Public Function Delete() As String
            Dim keys As List(Of DBField) = DbFields.FindAll(Function(f) f.Info.IsKey)
            Return Execute(NewCommand("DELETE FROM " & TableName & " WHERE " & Assignments(keys), keys, Adapter.SelectCommand.Connection), False, 0)
        End Function

        ''' <summary>
        ''' Creates the table when it is missing and adds the columns it lacks, from the attributes:
        ''' 0, or -1 when that fails.
        ''' </summary>
        Public Function VerifyTable() As Integer
            Dim conn As New OdbcConnection(ConnString)
            Dim cmd As New OdbcCommand("SELECT * FROM " & TableName & " WHERE 1=0", conn)
            Try
                conn.Open()
                Dim found As New List(Of String)
                Try
                    Using dr As OdbcDataReader = cmd.ExecuteReader
                        For i As Integer = 0 To dr.FieldCount - 1
                            found.Add(dr.GetName(i).ToLower)
                        Next
                    End Using
                Catch ex As OdbcException
                    ' No such table: create it.
                    cmd.CommandText = "CREATE TABLE " & TableName & " (" & _
                                      String.Join(", ", Columns.Select(Function(f) "[" & f.ColumnName & "] " & AccessType(f))) & ")"
                    cmd.ExecuteNonQuery()
                    Return 0
                End Try
                For Each f As DBField In Columns
                    If Not found.Contains(f.ColumnName.ToLower) Then
                        cmd.CommandText = "ALTER TABLE " & TableName & " ADD COLUMN [" & f.ColumnName & "] " & AccessType(f)
                        cmd.ExecuteNonQuery()
                    End If
                Next
                Return 0
            Catch ex As Exception
                ErrorHandler.ShowError(ex, MethodBase.GetCurrentMethod, cmd.CommandText)
                Return -1
            Finally
                conn.Close()
            End Try
        End Function

        ''' <summary>The Access (Jet) column type of a field.</summary>
        Private Shared Function AccessType(ByVal f As DBField) As String
            Select Case Type.GetTypeCode(f.PropertyInfo.PropertyType)
                Case TypeCode.String : AccessType = If(f.Info.Size > 255, "MEMO", "TEXT(" & If(f.Info.Size > 0, f.Info.Size, 255) & ")")
                Case TypeCode.Int16 : AccessType = "SHORT"
                Case TypeCode.Int32 : AccessType = If(f.Info.AutoNumber, "COUNTER", "LONG")
                Case TypeCode.Single : AccessType = "SINGLE"
                Case TypeCode.Double : AccessType = "DOUBLE"
                Case TypeCode.Boolean : AccessType = "BIT"
                Case Else : AccessType = "DATETIME"
            End Select
            If f.Info.IsKey Then AccessType &= " PRIMARY KEY"
        End Function

        Private Shared Function Assignments(ByVal fields As IEnumerable(Of DBField)) As String
            Return String.Join(", ", fields.Select(Function(f) "[" & f.ColumnName & "] = ?"))
        End Function

        ''' <summary>A command with one parameter per field, filled from the property it names when run.</summary>
        Private Shared Function NewCommand(ByVal sql As String, ByVal fields As IEnumerable(Of DBField), ByVal conn As OdbcConnection) As OdbcCommand
            Dim cmd As New OdbcCommand(sql, conn)
            For Each f As DBField In fields
                cmd.Parameters.Add(New OdbcParameter With {.ParameterName = "@" & f.Name, .SourceColumn = f.Name})
            Next
            Return cmd
        End Function

        ''' <summary>
        ''' Runs cmd with the property values (Nothing and an empty date as NULL, dates to the whole
        ''' second as Access takes them) on its connection, leaving that open or closed as it was.
        ''' </summary>
        Private Function Execute(ByVal cmd As OdbcCommand, ByVal readIdentity As Boolean, ByRef newID As Integer) As String
            Dim wasOpen As Boolean = False
            Try
                wasOpen = cmd.Connection.State = ConnectionState.Open
                For Each p As OdbcParameter In cmd.Parameters
                    Dim value As Object = GetDbFieldByName(p.SourceColumn).PropertyInfo.GetValue(Me, Nothing)
                    If TypeOf value Is Date Then value = CDate(value).AddTicks(-(CDate(value).Ticks Mod TimeSpan.TicksPerSecond))
                    p.Value = If(value Is Nothing OrElse Date.MinValue.Equals(value), DBNull.Value, value)
                Next
                If Not wasOpen Then cmd.Connection.Open()
                cmd.ExecuteNonQuery()
                If readIdentity Then newID = CInt(New OdbcCommand("SELECT @@IDENTITY", cmd.Connection).ExecuteScalar)
                Return ""
            Catch ex As Exception
                Return ex.Message
            Finally
                If Not wasOpen AndAlso cmd IsNot Nothing Then cmd.Connection.Close()
            End Try
        End Function

    End Class

End Namespace
