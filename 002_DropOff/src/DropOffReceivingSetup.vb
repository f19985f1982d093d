' Holds the drop-off and receiving settings stored in the ARSSetup table of ARS.MDB. The
' constructor sets the database path, table, connection string and adapter in that order. It
' reports rather than rethrows any error, so the object still comes back if setup fails. Fill
' reads the setup rows through the adapter's select command and writes the values straight into
' the backing fields, bypassing the property setters. The field list is cached in shared state per
' class, built from the shared KeyName and NumberOfKeys.
Imports System.Reflection
Imports System.Data.Odbc
Imports ReSource.Common
Imports ReSource.Communication


Public Class DropOffReceivingSetup
    Inherits POS.BaseODBCClass

    ''' <summary>
    ''' None of the setters in this class touch DBNeedToSave.
    ''' </summary>
    Private m_invCode As String
    <POS.DBFieldAttribute(False, True, False, 20)> _
    Public Property InvCode() As String
        Get
            Return m_invCode
        End Get
        Set(ByVal Value As String)
            m_invCode = Value
        End Set
    End Property

    Private m_price As Double
    <POS.DBFieldAttribute(False, True, False)> _
    Public Property Price() As Double
        Get
            Return m_price
        End Get
        Set(ByVal Value As Double)
            m_price = Value
        End Set
    End Property

    Private m_posOption As Short
    <POS.DBFieldAttribute(False, True, False)> _
    Public Property POSOption() As Short
        Get
            Return m_posOption
        End Get
        Set(ByVal Value As Short)
            m_posOption = Value
        End Set
    End Property

    Private m_NoticeOption As Short
    <POS.DBFieldAttribute(False, True, False)> _
    Public Property NoticeOption() As Short
        Get
            Return m_NoticeOption
        End Get
        Set(ByVal Value As Short)
            m_NoticeOption = Value
        End Set
    End Property

    Private m_typeOption As Short
    <POS.DBFieldAttribute(False, True, False)> _
    Public Property TypeOption() As Short
        Get
            Return m_typeOption
        End Get
        Set(ByVal Value As Short)
            m_typeOption = Value
        End Set
    End Property

    Private m_termOption As Short
    <POS.DBFieldAttribute(False, True, False)> _
    Public Property TermOption() As Short
        Get
            Return m_termOption
        End Get
        Set(ByVal Value As Short)
            m_termOption = Value
        End Set
    End Property

    Private m_destOption As Short
    <POS.DBFieldAttribute(False, True, False)> _
    Public Property DestOption() As Short
        Get
            Return m_destOption
        End Get
        Set(ByVal Value As Short)
            m_destOption = Value
        End Set
    End Property

    Private m_packageReceivedMessage As String
    <POS.DBFieldAttribute(False, True, False, 8000)> _
    Public Property PackageReceivedMessage() As String
        Get
            Return m_packageReceivedMessage
        End Get
        Set(ByVal Value As String)
            m_packageReceivedMessage = Value
        End Set
    End Property

    Private m_packagePickupDisclaimer As String
    <POS.DBFieldAttribute(False, True, False, 8000)> _
    Public Property PackagePickupDisclaimer() As String
        Get
            Return m_packagePickupDisclaimer
        End Get
        Set(ByVal Value As String)
            m_packagePickupDisclaimer = Value
        End Set
    End Property

#Region "Member Variables"
    ''' <summary>
    ''' Shared by every DropOffReceivingSetup instance and kept apart from the lists of the other
    ''' classes.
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
            ' Filled once, on the first read that finds it empty, so KeyName and NumberOfKeys must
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

#End Region

    Public Sub New()
        MyBase.New()
        Try
            DbName = DBPath & "ARS.MDB"
            TableName = "ARSSetup"

            SetConnString()

            Adapter = CreateDataAdapter()
        Catch ex As Exception
            ErrorHandler.ShowError(ex, (MethodInfo.GetCurrentMethod()))
        End Try
    End Sub

    ''' <summary>
    ''' Every returned row overwrites the same fields, so the last row read wins. With no rows, the
    ''' fields keep their earlier values. The connection is opened only when its state is Closed,
    ''' and it is closed again on both the normal and the error path.
    ''' </summary>
    Public Sub Fill()

        Try
            Dim dbr As ReSource.Common.SafeDataReader = Nothing
            'fill information from database
            Dim str As String = ""

            Try
                If Adapter.SelectCommand.Connection.State = ConnectionState.Closed Then Adapter.SelectCommand.Connection.Open()

                dbr = New ReSource.Common.SafeDataReader(Adapter.SelectCommand.ExecuteReader)

                While dbr.Read

                    ' SafeDataReader reads by column name, so these strings must match the
                    ' ARSSetup column names.
                    m_invCode = dbr.GetString("InvCode")

                    m_posOption = dbr.GetInt16("POSOption")
                    m_NoticeOption = dbr.GetInt16("NoticeOption")

                    m_packageReceivedMessage = dbr.GetString("PackageReceivedMessage")
                    m_packagePickupDisclaimer = dbr.GetString("PackagePickupDisclaimer")

                End While
                Adapter.SelectCommand.Connection.Close()
                dbr.Dispose()

            Catch ex As Exception
                ' Errors are reported and swallowed, so fields assigned before the failure keep
                ' their new values.
                ErrorHandler.ShowError(ex, (MethodInfo.GetCurrentMethod), str)
            Finally
                If Not dbr Is Nothing Then dbr.Dispose()
                Adapter.SelectCommand.Connection.Close()
            End Try

        Catch ex As Exception
            ' This outer handler catches what the inner Finally block itself throws. For example,
            ' when the constructor failed and Adapter is unset, the inner Catch runs and then the
            ' Finally throws again.
            ErrorHandler.ShowError(ex, (MethodInfo.GetCurrentMethod))
        End Try

    End Sub

End Class
