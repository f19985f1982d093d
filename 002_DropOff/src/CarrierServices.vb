''' <summary>
''' Service and Carrier hold rows of the ServiceClassesTbl and ARSCarriers tables in ARS.MDB and
''' load them over an ODBC connection. Carrier.Fill reads the carriers and, for each one, calls
''' Service.Fill with that carrier's ID on the same connection, so each carrier comes back with its
''' list of services attached. The shared GetByName and GetByID helpers then search those in-memory
''' lists, not the database. Errors go to the shared error handler rather than being thrown, so
''' callers can get Nothing back and must check for it.
''' </summary>
Public Class Service
    Inherits POS.BaseODBCClass
#Region "Class Variables"
    Private m_id As Integer
    Private m_carrierID As Integer
    Private m_name As String
    Private m_buttonName As String
    Private m_tinyName As String
    Private m_overweight As Single
    Private m_compensation As Double
    Private m_overweightCompensation As Double
#Region "Other Properties"

    ''' <summary>
    ''' NumberOfKeys and KeyName are class-wide settings that DbFields passes to GetDBFields. Set
    ''' them before the first DbFields access, because the result is cached after that.
    ''' </summary>
    Public Shared Property NumberOfKeys As Integer
        Get
            Return m_NumberOfKeys
        End Get
        Set(ByVal Value As Integer)
            m_NumberOfKeys = Value
        End Set
    End Property
    Public Shared Property KeyName As String
        Get
            Return m_KeyName
        End Get
        Set(ByVal Value As String)
            m_KeyName = Value
        End Set
    End Property
    Private Shared m_NumberOfKeys As Integer
    Private Shared m_KeyName As String
    ''' <summary>
    ''' A shared cache of field descriptions. Service and Carrier each declare their own, so the two
    ''' classes do not share one list.
    ''' </summary>
    Protected Shared m_dbFields As New List(Of POS.DBField)
#End Region

#End Region

#Region "Public Properties"
    <POS.DBFieldAttribute(True, False, True)> _
    Public Property ID() As Integer
        Get
            Return m_id
        End Get
        Set(ByVal value As Integer)
            m_id = value
        End Set
    End Property
    <POS.DBFieldAttribute()> _
    Public Property CarrierID() As Integer
        Get
            Return m_carrierID
        End Get
        Set(ByVal value As Integer)
            m_carrierID = value
        End Set
    End Property
    <POS.DBFieldAttribute(False, False, False, 30)> _
    Public Property Name() As String
        Get
            Return m_name
        End Get
        Set(ByVal value As String)
            m_name = value
        End Set
    End Property
    <POS.DBFieldAttribute(False, False, False, 30)> _
    Public Property ButtonName() As String
        Get
            Return m_buttonName
        End Get
        Set(ByVal value As String)
            m_buttonName = value
        End Set
    End Property
    <POS.DBFieldAttribute(False, False, False, 30)> _
    Public Property TinyName() As String
        Get
            Return m_tinyName
        End Get
        Set(ByVal value As String)
            m_tinyName = value
        End Set
    End Property
    <POS.DBFieldAttribute()> _
    Public Property Overweight() As Single
        Get
            Return m_overweight
        End Get
        Set(ByVal value As Single)
            m_overweight = value
        End Set
    End Property
    <POS.DBFieldAttribute()> _
    Public Property Compensation() As Double
        Get
            Return m_compensation
        End Get
        Set(ByVal value As Double)
            m_compensation = value
        End Set
    End Property
    <POS.DBFieldAttribute()> _
    Public Property OverweightCompensation() As Double
        Get
            Return m_overweightCompensation
        End Get
        Set(ByVal value As Double)
            m_overweightCompensation = value
        End Set
    End Property
    Public ReadOnly Property DbFields() As List(Of POS.DBField)
        Get
            ' The list is built on the first access while it is empty and then reused by every
            ' instance. If GetDBFields returns an empty list, it is rebuilt on each access.
            If m_dbFields.Count < 1 Then
                m_dbFields = GetDBFields(m_KeyName, m_NumberOfKeys)
            End If
            Return m_dbFields
        End Get
    End Property
#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Points the base class at the ServiceClassesTbl table in ARS.MDB under DBPath, then builds
    ''' the connection string and data adapter in that order. A failure is shown, not thrown, so the
    ''' object is still created.
    ''' </summary>
    Public Sub New()
        Try
            MyBase.DbName = DBPath & "ARS.MDB"
            MyBase.TableName = "ServiceClassesTbl"
            MyBase.SetConnString()
            MyBase.Adapter = MyBase.CreateDataAdapter()
        Catch ex As Exception
            ReSource.Communication.ErrorHandler.ShowError(ex, System.Reflection.MethodBase.GetCurrentMethod)
        End Try


    End Sub
    ''' <summary>
    ''' Returns one Service per row whose CarrierID equals carrierID, in the order the reader gives
    ''' them. If no rows match, the result is an empty list.
    ''' </summary>
    Public Shared Function Fill(ByVal carrierID As Integer, ByVal conn As Odbc.OdbcConnection) As List(Of Service)
        Dim Services As New List(Of Service)
        Try
            Dim ServiceData As ReSource.Common.SafeDataReader = Nothing
            Dim sQuery As String = ""
            Dim instance As New Service
            Try
                ' The ID is an Integer, so its ToString gives only digits for the query text.
                sQuery = "SELECT * FROM ServiceClassesTbl WHERE CarrierID = " & carrierID.ToString

                ' The connection is not opened here, so conn must already be open. Carrier.Fill
                ' opens it before calling this method.
                Dim cmd As New Odbc.OdbcCommand(sQuery, conn)
                ServiceData = New ReSource.Common.SafeDataReader(cmd.ExecuteReader)
                While ServiceData.Read
                    instance = New Service
                    instance.Id = ServiceData.GetInt32("ID")
                    instance.Name = ServiceData.GetString("ServiceClassName")
                    instance.ButtonName = ServiceData.GetString("ButtonName")
                    instance.TinyName = ServiceData.GetString("TinyName")
                    instance.Overweight = ServiceData.GetFloat("Overweight")
                    instance.Compensation = ServiceData.GetDouble("Compensation")
                    instance.OverweightCompensation = ServiceData.GetDouble("OverweightCompensation")
                    ' Empty button and tiny names fall back to the full name. For example, a row
                    ' with name "Ground" and no ButtonName ends up with ButtonName "Ground", so
                    ' GetByName can always match on any of the three names.
                    If instance.ButtonName = "" Then
                        instance.ButtonName = instance.Name
                    End If
                    If instance.TinyName = "" Then
                        instance.TinyName = instance.Name
                    End If
                    Services.Add(instance)
                End While
                Return Services
            Catch ex As Exception
                ReSource.Communication.ErrorHandler.ShowError(ex, System.Reflection.MethodBase.GetCurrentMethod, sQuery)
                ' A failure while reading returns Nothing, not the rows read so far. Carrier.Fill
                ' stores that result as the carrier's Services, so Services can be Nothing.
                Return Nothing
            Finally
                If Not ServiceData Is Nothing Then
                    ServiceData.Dispose()
                End If
            End Try
        Catch ex As Exception
            ReSource.Communication.ErrorHandler.ShowError(ex, System.Reflection.MethodBase.GetCurrentMethod)
        End Try
        ' This return is reached only when the outer handler catches an error. In that case the
        ' list may be empty or partly filled.
        Return Services
    End Function
    ''' <summary>
    ''' Loads one row into this instance instead of making a new one, and opens conn if it is not
    ''' open. If no row has that ID, the properties keep their earlier values.
    ''' </summary>
    Public Sub FillByID(ByVal serviceID As Integer, ByVal conn As Odbc.OdbcConnection)
        Try
            Dim ServiceData As ReSource.Common.SafeDataReader = Nothing
            Dim sQuery As String = ""
            Dim instance As New Service
            Try
                sQuery = "SELECT * FROM ServiceClassesTbl WHERE ID = " & serviceID.ToString
                If conn.State <> ConnectionState.Open Then
                    conn.Open()
                End If
                Dim cmd As New Odbc.OdbcCommand(sQuery, conn)
                ServiceData = New ReSource.Common.SafeDataReader(cmd.ExecuteReader)
                ' Every matching row is copied in turn, so if more than one row matched, the last
                ' row read would win.
                While ServiceData.Read
                    ID = ServiceData.GetInt32("ID")
                    Name = ServiceData.GetString("ServiceClassName")
                    ButtonName = ServiceData.GetString("ButtonName")
                    TinyName = ServiceData.GetString("TinyName")
                    Overweight = ServiceData.GetFloat("Overweight")
                    Compensation = ServiceData.GetDouble("Compensation")
                    OverweightCompensation = ServiceData.GetDouble("OverweightCompensation")
                    If ButtonName = "" Then
                        ButtonName = Name
                    End If
                    If TinyName = "" Then
                        TinyName = Name
                    End If
                End While
            Catch ex As Exception
                ReSource.Communication.ErrorHandler.ShowError(ex, System.Reflection.MethodBase.GetCurrentMethod, sQuery)
            Finally
                If Not ServiceData Is Nothing Then
                    ServiceData.Dispose()
                End If
            End Try
        Catch ex As Exception
            ReSource.Communication.ErrorHandler.ShowError(ex, System.Reflection.MethodBase.GetCurrentMethod)
        End Try
    End Sub

    ''' <summary>
    ''' Finds the named carrier in an already loaded list, then returns its first service whose
    ''' full, button or tiny name exactly equals ServiceName (case matters). It returns Nothing if
    ''' nothing matches.
    ''' </summary>
    Public Shared Function GetByName(ByVal Carriers As List(Of Carrier), ByVal CarrierName As String, ByVal ServiceName As String) As Service
        Dim Carrier As Carrier = Nothing
        Dim Service As Service = Nothing
        Try
            ' When the carrier is not found, Carrier.GetByName shows its own error and returns
            ' Nothing, so this method returns Nothing without a second message.
            Carrier = Carrier.GetByName(Carriers, CarrierName)
            If Not Carrier Is Nothing Then
                ' If Services is Nothing, the loop throws. The catch shows that error and Nothing
                ' is returned.
                For Each serv As Service In Carrier.Services
                    If serv.Name = ServiceName Or serv.ButtonName = ServiceName Or serv.TinyName = ServiceName Then
                        Service = serv
                        Exit For
                    End If
                Next
            End If
        Catch ex As Exception
            ReSource.Communication.ErrorHandler.ShowError(ex, System.Reflection.MethodBase.GetCurrentMethod)
        End Try
        Return Service
    End Function

#End Region

End Class
''' <summary>
''' A carrier row from ARSCarriers, together with its services, which Fill loads.
''' </summary>
Public Class Carrier
    Inherits POS.BaseODBCClass

#Region "Class Variables"
    Private m_id As Integer
    Private m_name As String
    Private m_link As String
    Private m_autoReport As Int16
    Private m_receivingOnly As Int16
    ''' <summary>
    ''' Filled by Carrier.Fill from Service.Fill. It stays Nothing on carriers built any other way.
    ''' </summary>
    Private m_services As List(Of Service)

#End Region

#Region "Public Properties"
    <POS.DBFieldAttribute(True, False, True)> _
    Public Property ID() As Integer
        Get
            Return m_id
        End Get
        Set(ByVal value As Integer)
            m_id = value
        End Set
    End Property
    <POS.DBFieldAttribute(False, False, False, 30)> _
    Public Property Name() As String
        Get
            Return m_name
        End Get
        Set(ByVal value As String)
            m_name = value
        End Set
    End Property
    <POS.DBFieldAttribute(False, False, False, 150)> _
    Public Property LinkToReportDropoff() As String
        Get
            Return m_link
        End Get
        Set(ByVal value As String)
            m_link = value
        End Set
    End Property
    <POS.DBFieldAttribute()> _
    Public Property AutoReport() As Int16
        Get
            Return m_autoReport
        End Get
        Set(ByVal value As Int16)
            m_autoReport = value
        End Set
    End Property
    <POS.DBFieldAttribute()> _
    Public Property ReceivingOnly() As Int16
        Get
            Return m_receivingOnly
        End Get
        Set(ByVal value As Int16)
            m_receivingOnly = value
        End Set
    End Property
    Public Property Services() As List(Of Service)
        Get
            Return m_services
        End Get
        Set(ByVal value As List(Of Service))
            m_services = value
        End Set
    End Property

    Public Shared Property NumberOfKeys As Integer
        Get
            Return m_NumberOfKeys
        End Get
        Set(ByVal Value As Integer)
            m_NumberOfKeys = Value
        End Set
    End Property
    Public Shared Property KeyName As String
        Get
            Return m_KeyName
        End Get
        Set(ByVal Value As String)
            m_KeyName = Value
        End Set
    End Property
    Private Shared m_NumberOfKeys As Integer
    Private Shared m_KeyName As String
    Protected Shared m_dbFields As New List(Of POS.DBField)
    ''' <summary>
    ''' Lazily built and shared across all Carrier instances, the same way as the Service version,
    ''' using Carrier's own KeyName and NumberOfKeys.
    ''' </summary>
    Public ReadOnly Property DbFields() As List(Of POS.DBField)
        Get
            If m_dbFields.Count < 1 Then
                m_dbFields = GetDBFields(m_KeyName, m_NumberOfKeys)
            End If
            Return m_dbFields
        End Get
    End Property

#End Region

#Region "Public Methods"
    ''' <summary>
    ''' Sets up the base class for the ARSCarriers table in ARS.MDB. Errors are shown rather than
    ''' thrown.
    ''' </summary>
    Public Sub New()
        Try
            MyBase.DbName = DBPath & "ARS.MDB"
            MyBase.TableName = "ARSCarriers"
            MyBase.SetConnString()
            MyBase.CreateDataAdapter()
        Catch ex As Exception
            ReSource.Communication.ErrorHandler.ShowError(ex, System.Reflection.MethodBase.GetCurrentMethod)
        End Try


    End Sub
    ''' <summary>
    ''' Returns every carrier that meets the franchise-origin clause, each with its services loaded.
    ''' It opens conn if needed, and the connection is left open for the caller.
    ''' </summary>
    Public Shared Function Fill(ByVal conn As Odbc.OdbcConnection) As List(Of Carrier)
        Dim Carriers As New List(Of Carrier)
        Try
            Dim CarrierData As ReSource.Common.SafeDataReader = Nothing
            Dim cmd As Odbc.OdbcCommand = Nothing
            Dim sQuery As String = ""
            Dim instance As New Carrier
            Try
                ' The table name comes from a new instance, so it matches the constructor's table.
                ' Rows sort by ReceivingOnly first, then by name. For example, a carrier with
                ' ReceivingOnly 0 named "Zeta" comes before one with ReceivingOnly 1 named
                ' "Alpha".
                sQuery = "SELECT ID, Name, LinkToReportDropoff, AutoReport, ReceivingOnly FROM " & instance.TableName & " WHERE " & GetFranchiseOriginWhereClause() & " ORDER BY ReceivingOnly, [Name]"
                If conn.State <> ConnectionState.Open Then
                    conn.Open()
                End If
                cmd = New Odbc.OdbcCommand(sQuery, conn)
                CarrierData = New ReSource.Common.SafeDataReader(cmd.ExecuteReader)
                While CarrierData.Read
                    instance = New Carrier
                    instance.ID = CarrierData.GetInt32("ID")
                    instance.Name = CarrierData.GetString("Name")
                    instance.LinkToReportDropoff = CarrierData.GetString("LinkToReportDropoff")
                    instance.AutoReport = CarrierData.GetInt16("AutoReport")
                    instance.ReceivingOnly = CarrierData.GetInt16("ReceivingOnly")
                    ' The services query runs on the same open connection for each carrier row, so
                    ' the number of queries is one plus the number of carriers.
                    instance.Services = Service.Fill(instance.ID, conn)
                    Carriers.Add(instance)
                End While
                cmd.Dispose()
                CarrierData.Dispose()
                Return Carriers
            Catch ex As Exception
                ReSource.Communication.ErrorHandler.ShowError("Failed to get carriers from " & instance.TableName, ex, System.Reflection.MethodBase.GetCurrentMethod, sQuery)
                ' A failure anywhere in the read loop shows the query text and returns Nothing, so
                ' callers must handle a Nothing list.
                Return Nothing
            Finally
                If Not CarrierData Is Nothing Then
                    CarrierData.Dispose()
                End If
                If Not cmd Is Nothing Then
                    cmd.Dispose()
                End If
            End Try
        Catch ex As Exception
            ReSource.Communication.ErrorHandler.ShowError(ex, System.Reflection.MethodBase.GetCurrentMethod)
        End Try
        Return Carriers
    End Function
    ''' <summary>
    ''' A case-insensitive name search through ToLower. For example, "FedEx" matches a stored
    ''' "fedex". The first match in list order is returned.
    ''' </summary>
    Public Shared Function GetByName(ByVal Carriers As List(Of Carrier), ByVal CarrierName As String) As Carrier
        Dim Carrier As Carrier = Nothing

        Try
            For Each c As Carrier In Carriers
                ' A carrier whose Name is Nothing makes ToLower throw. That ends the search, and
                ' the catch reports it.
                If c.Name.ToLower = CarrierName.ToLower Then
                    Carrier = c
                    Exit For
                End If
            Next
            ' A missing carrier is raised only so the catch below reports it. The caller then gets
            ' Nothing, not an exception.
            If Carrier Is Nothing Then
                Throw New Exception("Could not find carrier with name " & CarrierName)
            End If
        Catch ex As Exception
            ReSource.Communication.ErrorHandler.ShowError(ex, System.Reflection.MethodBase.GetCurrentMethod)
        End Try
        Return Carrier
    End Function
    ''' <summary>
    ''' Same pattern as GetByName, but it compares IDs exactly. A missing ID is shown as an error
    ''' and gives Nothing.
    ''' </summary>
    Public Shared Function GetByID(ByVal Carriers As List(Of Carrier), ByVal CarrierID As Integer) As Carrier
        Dim Carrier As Carrier = Nothing

        Try
            For Each c As Carrier In Carriers
                If c.ID = CarrierID Then
                    Carrier = c
                    Exit For
                End If
            Next
            If Carrier Is Nothing Then
                Throw New Exception("Could not find carrier with ID " & CarrierID.ToString)
            End If
        Catch ex As Exception
            ReSource.Communication.ErrorHandler.ShowError(ex, System.Reflection.MethodBase.GetCurrentMethod)
        End Try
        ' Holds the first carrier whose ID matched, or Nothing if there was no match or the list
        ' was Nothing.
        Return Carrier
    End Function

#End Region

End Class
