' Represents a package received for a customer in ReceivingPackageTbl. It adds mailbox, pickup,
' package type, COD and notification columns to the common package base. Construction runs the
' base constructor first for the database path, connection string and DateEntered, then names the
' table and builds the adapter. GetFromDb passes the receiving columns into the base report query.
' The field list is cached in shared state kept apart from DropOffPackage's.
Imports System.Reflection
Imports System.Data.Odbc
Imports ReSource.Common
Imports ReSource.Communication


Public Class ReceivingPackage
    Inherits DropOffReceivingPackage

#Region "Member Variables"
    ''' <summary>
    ''' Because each class holds its own shared list, the cached fields of ReceivingPackage and
    ''' DropOffPackage never mix.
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
            ' Built on the first read that finds it empty, so set KeyName and NumberOfKeys before
            ' the first read.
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
    ''' None of the setters in this class set DBNeedToSave, unlike those of the base class.
    ''' </summary>
    Private _mailBox As String
    <POS.DBFieldAttribute(False, True, False, 14)> _
    Public Property MailBox() As String
        Get
            Return _mailBox
        End Get
        Set(ByVal Value As String)
            _mailBox = Value
        End Set
    End Property

    'Whether it has been picked up
    Private _pickedUp As Boolean
    <POS.DBFieldAttribute(False, True, False)> _
    Public Property PickedUp() As Boolean
        Get
            PickedUp = _pickedUp
        End Get
        Set(ByVal Value As Boolean)
            _pickedUp = Value
        End Set
    End Property

    Private _datePickedUp As Date
    <POS.DBFieldAttribute(False, True, False)> _
    Public Property DatePickedUp() As Date
        Get
            Return _datePickedUp
        End Get
        Set(ByVal Value As Date)
            _datePickedUp = Value
        End Set
    End Property

    Private _pickedUpBy As String
    <POS.DBFieldAttribute(False, True, False, 40)> _
    Public Property PickedUpBy() As String
        Get
            Return _pickedUpBy
        End Get
        Set(ByVal Value As String)
            _pickedUpBy = Value
        End Set
    End Property

    Private _receivedPackageType As Integer
    ''' <summary>
    ''' DefaultValue is metadata only; the field itself starts at 0.
    ''' </summary>
    <System.ComponentModel.DefaultValue(1)> _
    <POS.DBFieldAttribute(False, True, False)> _
    Public Property ReceivedPackageType() As Integer
        Get
            Return _receivedPackageType
        End Get
        Set(ByVal Value As Integer)
            _receivedPackageType = Value
        End Set
    End Property

    ''' <summary>
    ''' Stored as Decimal but exposed as Double, so each get and set converts between the two types.
    ''' </summary>
    Private _CODAmount As Decimal
    <POS.DBFieldAttribute(False, True, False)> _
    Public Property CODAmount() As Double
        Get
            Return _CODAmount
        End Get
        Set(ByVal Value As Double)
            _CODAmount = Value
        End Set
    End Property

    Private _custNotifiedDate As Date
    <POS.DBFieldAttribute(False, True, False)> _
    Public Property CustNotifiedDate() As Date
        Get
            Return _custNotifiedDate
        End Get
        Set(ByVal Value As Date)
            _custNotifiedDate = Value
        End Set
    End Property

    Private _custNotifiedMethod As Integer
    <POS.DBFieldAttribute(False, True, False)> _
    Public Property CustNotifiedMethod() As Integer
        Get
            Return _custNotifiedMethod
        End Get
        Set(ByVal Value As Integer)
            _custNotifiedMethod = Value
        End Set
    End Property

#End Region

#Region "Methods"

    Public Sub New()
        Try
            TableName = "ReceivingPackageTbl"

            Adapter = CreateDataAdapter()
        Catch ex As Exception
            ErrorHandler.ShowError(ex, (MethodInfo.GetCurrentMethod))
        End Try
    End Sub

    ''' <summary>
    ''' additionalSelect follows "CODAmount " with no comma, so a non-empty value must begin with
    ''' one, for example ", PickedUp". conn must be open, and the caller owns the returned reader.
    ''' </summary>
    Public Overrides Function GetFromDb(ByVal conn As Odbc.OdbcConnection, ByVal additionalSelect As String, Optional ByVal whereCondition As String = "", Optional ByVal minDate As Date = #12:00:00 AM#, Optional ByVal maxDate As Date = #12:00:00 AM#) As ReSource.Common.SafeDataReader
        Dim dr As ReSource.Common.SafeDataReader = Nothing

        Try

            ' Adds the receiving columns, then the caller's additionalSelect, after CustomerID.
            ' whereCondition and the date range go to the base unchanged.
            dr = MyBase.GetFromDb(conn, ", MailBox, DatePickedUp, PickedUpBy, ReceivedPackageType, CODAmount " & additionalSelect, whereCondition, minDate, maxDate)
        Catch ex As Exception
            ' The error is only reported, so the method returns Nothing and callers must check for
            ' it.
            ErrorHandler.ShowError(ex, MethodInfo.GetCurrentMethod)
        End Try

        Return dr

    End Function
#End Region

End Class
