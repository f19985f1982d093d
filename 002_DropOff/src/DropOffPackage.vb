' Represents one drop-off package row in the ARSPackages table, adding weight, compensation and
' carrier-report columns to the common package base. Construction runs the base constructor first,
' which points at ARS.MDB, sets the connection string and stamps DateEntered. This constructor
' then names the table and builds the adapter. GetFromDb widens the base report query with the
' drop-off columns. The field list comes from a cache shared by all DropOffPackage instances and
' built from KeyName and NumberOfKeys.
Imports System.Reflection
Imports System.Data.Odbc
Imports ReSource.Common
Imports ReSource.Communication


Public Class DropOffPackage
    Inherits DropOffReceivingPackage

#Region "Member Variables"
    ''' <summary>
    ''' Shared by every DropOffPackage. ReceivingPackage and the other classes declare their own
    ''' copies, so their cached field lists never mix.
    ''' </summary>
    Protected Shared m_dbFields As New List(Of POS.DBField)
    Private Shared m_NumberOfKeys As Integer
    Private Shared m_KeyName As String

#End Region

#Region "Public Properties"

    'Overrides the base DBclass.Dbfields in order to set up the fields
    '  so that they can be DBFiled by the DBControlMapperstatic methods.
    Public Overloads ReadOnly Property DbFields() As List(Of POS.DBField)
        Get
            ' The list is built only on the first read that finds it empty, so KeyName and
            ' NumberOfKeys must be set before then. Later changes to them are not picked up.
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

    ''' <summary>
    ''' Unlike the base class setters, the setters in this class never set DBNeedToSave.
    ''' </summary>
    Private _overweight As Short
    <POS.DBFieldAttribute(False, True, False)> _
    Public Property Overweight() As Short
        Get
            Return _overweight
        End Get
        Set(ByVal Value As Short)
            _overweight = Value
        End Set
    End Property

    Private _weight As Double
    <POS.DBFieldAttribute(False, True, False)> _
    Public Property Weight() As Double
        Get
            Return _weight
        End Get
        Set(ByVal Value As Double)
            _weight = Value
        End Set
    End Property

    Private _compensation As Double
    ''' <summary>
    ''' DefaultValue is metadata only and does not assign the field, which starts at 0.
    ''' </summary>
    <System.ComponentModel.DefaultValue(-1)> _
    <POS.DBFieldAttribute(False, True, False)> _
    Public Property Compensation() As Double
        Get
            Return _compensation
        End Get
        Set(ByVal Value As Double)
            _compensation = Value
        End Set
    End Property

    Private _reportedToCarrier As Boolean
    <POS.DBFieldAttribute(False, True, False)> _
    Public Property ReportedToCarrier() As Boolean
        Get
            Return _reportedToCarrier
        End Get
        Set(ByVal Value As Boolean)
            _reportedToCarrier = Value
        End Set
    End Property
#End Region

    Public Sub New()
        Try
            TableName = "ARSPackages"

            Adapter = CreateDataAdapter()

        Catch ex As Exception
            ErrorHandler.ShowError(ex, (MethodInfo.GetCurrentMethod))
        End Try
    End Sub

    ''' <summary>
    ''' Nothing separates DateReported from additionalSelect, so a non-empty additionalSelect must
    ''' start with its own comma, for example ", Overweight". conn must already be open for the base
    ''' ExecuteReader, and the caller owns the returned reader. Nothing comes back when the query
    ''' fails, because the error is only reported.
    ''' </summary>
    Public Overrides Function GetFromDb(ByVal conn As Odbc.OdbcConnection, ByVal additionalSelect As String, Optional ByVal whereCondition As String = "", Optional ByVal minDate As Date = #12:00:00 AM#, Optional ByVal maxDate As Date = #12:00:00 AM#) As ReSource.Common.SafeDataReader
        Dim dr As ReSource.Common.SafeDataReader = Nothing

        Try

            ' The drop-off columns, then the caller's additionalSelect, follow CustomerID, hence the
            ' leading comma.
            dr = MyBase.GetFromDb(conn, ", ReportedToCarrier, Weight, NumberofPackages, DateReported" & additionalSelect, whereCondition, minDate, maxDate)
        Catch ex As Exception
            ErrorHandler.ShowError(ex, MethodBase.GetCurrentMethod)
        End Try

        Return dr

    End Function

End Class
