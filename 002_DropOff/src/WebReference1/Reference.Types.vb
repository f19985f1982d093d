' The data, header, delegate and event-args types that WebReference1/Reference.vb and
' Reference.EventArgs.vb name and Reference.EventArgs.vb does not hold: the rest of the generated
' proxy.
Imports System.CodeDom.Compiler
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Xml.Serialization

Namespace WebReference1

    ''' <summary>
    ''' Serialized into the SOAP header of each call that declares it. IsNullable:=False means a
    ''' header left as Nothing is not written as an xsi:nil element. Each of the three properties
    ''' becomes a child element named after the property.
    ''' </summary>
    <XmlType([Namespace]:="http://webservices.DotNetNuke.com/"), XmlRoot([Namespace]:="http://webservices.DotNetNuke.com/", IsNullable:=False)> _
    Public Class IWebAuthendicationHeader
        Inherits System.Web.Services.Protocols.SoapHeader
        ''' <summary>
        ''' An Integer that is never set goes out as 0. Only the caller that fills the header
        ''' chooses the real portal number.
        ''' </summary>
        Public Property PortalID As Integer
        ''' <summary>
        ''' A String left as Nothing is not written as an element at all, so the service receives no
        ''' user name rather than an empty one.
        ''' </summary>
        Public Property UserName As String
        Public Property Password As String
    End Class

    ''' <summary>
    ''' This is the shape of a status reply from the service: a numeric code plus its text. The
    ''' shown code does not list which codes mean success.
    ''' </summary>
    <XmlType([Namespace]:="http://webservices.DotNetNuke.com/")> _
    Public Class StatusMessage
        Public Property StatusCode As Integer
        ''' <summary>
        ''' The property is named StatusMessage1, but this attribute reads and writes it under the
        ''' element name StatusMessage. Renaming the property therefore leaves the XML unchanged,
        ''' while removing the attribute would break the mapping.
        ''' </summary>
        <XmlElement("StatusMessage")> _
        Public Property StatusMessage1 As String
    End Class

    ''' <summary>
    ''' Each instance carries one waybill number and its piece count. An array of these is the kind
    ''' of record a reporting call would send.
    ''' </summary>
    <XmlType([Namespace]:="http://webservices.DotNetNuke.com/")> _
    Public Class HipReportData
        Public Property WaybillNo As String
        ''' <summary>
        ''' When the element is absent from incoming XML, Pieces stays at its Integer default of 0.
        ''' </summary>
        Public Property Pieces As Integer
    End Class

    ''' <summary>
    ''' This type has no public members, so XmlSerializer writes it as an empty element. When
    ''' reading, it skips any child elements it does not know, so no file data is kept.
    ''' </summary>
    <XmlType([Namespace]:="http://webservices.DotNetNuke.com/")> Public Class IWebFileInfo
    End Class
    <XmlType([Namespace]:="http://webservices.DotNetNuke.com/")> Public Class IWebFolderInfo
    End Class
    ''' <summary>
    ''' Like the other empty types here, this one exists only so that a name used in the service's
    ''' schema maps to a .NET type. It holds nothing.
    ''' </summary>
    <XmlType([Namespace]:="http://webservices.DotNetNuke.com/")> Public Class FileInfo
    End Class
    <XmlType([Namespace]:="http://webservices.DotNetNuke.com/")> Public Class FolderInfo
    End Class
    <XmlType([Namespace]:="http://webservices.DotNetNuke.com/")> Public Class UserInfo
    End Class
    <XmlType([Namespace]:="http://webservices.DotNetNuke.com/")> Public Class SurveyInfo
    End Class

    ''' <summary>
    ''' Each delegate pairs with the event-args class that has the same prefix. A handler receives
    ''' the completed call's outcome through e.Result.
    ''' </summary>
    <GeneratedCode("System.Web.Services", "4.0.30319.1")> Public Delegate Sub CopyFileCompletedEventHandler(ByVal sender As Object, ByVal e As CopyFileCompletedEventArgs)
    <GeneratedCode("System.Web.Services", "4.0.30319.1")> Public Delegate Sub UploadFileAjaxCompletedEventHandler(ByVal sender As Object, ByVal e As UploadFileAjaxCompletedEventArgs)
    <GeneratedCode("System.Web.Services", "4.0.30319.1")> Public Delegate Sub UploadFileCompletedEventHandler(ByVal sender As Object, ByVal e As UploadFileCompletedEventArgs)
    <GeneratedCode("System.Web.Services", "4.0.30319.1")> Public Delegate Sub GetVersionCompletedEventHandler(ByVal sender As Object, ByVal e As GetVersionCompletedEventArgs)
    <GeneratedCode("System.Web.Services", "4.0.30319.1")> Public Delegate Sub CreateUserCompletedEventHandler(ByVal sender As Object, ByVal e As CreateUserCompletedEventArgs)

    ''' <summary>
    ''' Every completed-event-args class below follows one pattern. The constructor stores the raw
    ''' result array, and Result returns element 0 cast to the declared type. The exception,
    ''' cancelled flag and user state go to AsyncCompletedEventArgs.
    ''' </summary>
    <GeneratedCode("System.Web.Services", "4.0.30319.1"), DebuggerStepThrough(), DesignerCategory("code")> _
    Public Class CopyFileAjaxCompletedEventArgs
        Inherits AsyncCompletedEventArgs
        ''' <summary>
        ''' This is the array of values returned by the finished call. Only index 0 is ever read, so
        ''' an empty or Nothing array makes Result throw.
        ''' </summary>
        Private results() As Object
        ''' <summary>
        ''' Friend limits construction to code in the same assembly. Handlers only receive these
        ''' objects and never build them.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                ' If the call failed, this throws a TargetInvocationException whose inner
                ' exception is the stored error. If it was cancelled, it throws an
                ' InvalidOperationException. The result array is read only after both checks pass.
                Me.RaiseExceptionIfNecessary
                ' CType of an Object holding a String just casts it, so a Nothing result comes
                ' back as Nothing.
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    <GeneratedCode("System.Web.Services", "4.0.30319.1"), DebuggerStepThrough(), DesignerCategory("code")> _
    Public Class CopyFileCompletedEventArgs
        Inherits AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' The non-Ajax variant is read the same way as CopyFileAjaxCompletedEventArgs. The
                ' two classes differ only in which completion they serve.
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    <GeneratedCode("System.Web.Services", "4.0.30319.1"), DebuggerStepThrough(), DesignerCategory("code")> _
    Public Class DefaultProtectedFoldersAjaxCompletedEventArgs
        Inherits AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' CType from Object to Boolean goes through VB's conversion rules, so a Nothing
                ' result reads as False rather than throwing.
                Return CType(Me.results(0), Boolean)
            End Get
        End Property
    End Class

    <GeneratedCode("System.Web.Services", "4.0.30319.1"), DebuggerStepThrough(), DesignerCategory("code")> _
    Public Class DefaultProtectedFoldersCompletedEventArgs
        Inherits AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' A string element such as "true" stored in the array would also convert here. Any
                ' other object type that cannot convert to Boolean throws an InvalidCastException
                ' from the getter.
                Return CType(Me.results(0), Boolean)
            End Get
        End Property
    End Class

    <GeneratedCode("System.Web.Services", "4.0.30319.1"), DebuggerStepThrough(), DesignerCategory("code")> _
    Public Class DeleteFilesAjaxCompletedEventArgs
        Inherits AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' The result is returned as text. Nothing in these classes interprets it.
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    <GeneratedCode("System.Web.Services", "4.0.30319.1"), DebuggerStepThrough(), DesignerCategory("code")> _
    Public Class DeleteFilesCompletedEventArgs
        Inherits AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    <GeneratedCode("System.Web.Services", "4.0.30319.1"), DebuggerStepThrough(), DesignerCategory("code")> _
    Public Class DownloadFileAjaxCompletedEventArgs
        Inherits AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As Byte()
            Get
                Me.RaiseExceptionIfNecessary
                ' This is a direct array cast. The same array object is handed to every caller, so
                ' a handler that changes its bytes changes them for any other reader of this
                ' event.
                Return CType(Me.results(0), Byte())
            End Get
        End Property
    End Class

    <GeneratedCode("System.Web.Services", "4.0.30319.1"), DebuggerStepThrough(), DesignerCategory("code")> _
    Public Class DownloadFileCompletedEventArgs
        Inherits AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As Byte()
            Get
                Me.RaiseExceptionIfNecessary
                ' A Nothing result returns Nothing, so callers must test for it before reading
                ' Length.
                Return CType(Me.results(0), Byte())
            End Get
        End Property
    End Class

    <GeneratedCode("System.Web.Services", "4.0.30319.1"), DebuggerStepThrough(), DesignerCategory("code")> _
    Public Class GetFilesByFolderAjaxCompletedEventArgs
        Inherits AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        ''' <summary>
        ''' The elements are IWebFileInfo objects, which have no members. An array of them tells the
        ''' caller only how many entries came back.
        ''' </summary>
        Public ReadOnly Property Result() As IWebFileInfo()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), IWebFileInfo())
            End Get
        End Property
    End Class

    <GeneratedCode("System.Web.Services", "4.0.30319.1"), DebuggerStepThrough(), DesignerCategory("code")> _
    Public Class GetFilesByFolderCompletedEventArgs
        Inherits AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As IWebFileInfo()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), IWebFileInfo())
            End Get
        End Property
    End Class

    <GeneratedCode("System.Web.Services", "4.0.30319.1"), DebuggerStepThrough(), DesignerCategory("code")> _
    Public Class GetFileByIdAjaxCompletedEventArgs
        Inherits AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As IWebFileInfo
            Get
                Me.RaiseExceptionIfNecessary
                ' This returns a single file record rather than an array. With an empty
                ' IWebFileInfo, only whether it is Nothing carries any meaning.
                Return CType(Me.results(0), IWebFileInfo)
            End Get
        End Property
    End Class

    <GeneratedCode("System.Web.Services", "4.0.30319.1"), DebuggerStepThrough(), DesignerCategory("code")> _
    Public Class GetFileByIdCompletedEventArgs
        Inherits AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As IWebFileInfo
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), IWebFileInfo)
            End Get
        End Property
    End Class

    <GeneratedCode("System.Web.Services", "4.0.30319.1"), DebuggerStepThrough(), DesignerCategory("code")> _
    Public Class GetFoldersByParentAjaxCompletedEventArgs
        Inherits AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As IWebFolderInfo()
            Get
                Me.RaiseExceptionIfNecessary
                ' The folder variants mirror the file ones: an array for lookups by parent, and
                ' one object for lookups by ID.
                Return CType(Me.results(0), IWebFolderInfo())
            End Get
        End Property
    End Class

    <GeneratedCode("System.Web.Services", "4.0.30319.1"), DebuggerStepThrough(), DesignerCategory("code")> _
    Public Class GetFoldersByParentCompletedEventArgs
        Inherits AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As IWebFolderInfo()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), IWebFolderInfo())
            End Get
        End Property
    End Class

    <GeneratedCode("System.Web.Services", "4.0.30319.1"), DebuggerStepThrough(), DesignerCategory("code")> _
    Public Class GetFolderByIdAjaxCompletedEventArgs
        Inherits AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As IWebFolderInfo
            Get
                Me.RaiseExceptionIfNecessary
                ' The cast throws an InvalidCastException if element 0 holds something other than
                ' an IWebFolderInfo.
                Return CType(Me.results(0), IWebFolderInfo)
            End Get
        End Property
    End Class

    <GeneratedCode("System.Web.Services", "4.0.30319.1"), DebuggerStepThrough(), DesignerCategory("code")> _
    Public Class GetFolderByIdCompletedEventArgs
        Inherits AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As IWebFolderInfo
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), IWebFolderInfo)
            End Get
        End Property
    End Class

    <GeneratedCode("System.Web.Services", "4.0.30319.1"), DebuggerStepThrough(), DesignerCategory("code")> _
    Public Class GetMaxRequestLengthAjaxCompletedEventArgs
        Inherits AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        ''' <summary>
        ''' The length comes back as a Long. Its unit is not shown in this code.
        ''' </summary>
        Public ReadOnly Property Result() As Long
            Get
                Me.RaiseExceptionIfNecessary
                ' A Nothing element converts to 0 under VB's CType rules, so a missing value
                ' cannot be told apart from a true zero.
                Return CType(Me.results(0), Long)
            End Get
        End Property
    End Class

    <GeneratedCode("System.Web.Services", "4.0.30319.1"), DebuggerStepThrough(), DesignerCategory("code")> _
    Public Class GetMaxRequestLengthCompletedEventArgs
        Inherits AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As Long
            Get
                Me.RaiseExceptionIfNecessary
                ' The cast and the error check run again on every read of Result. The value is not
                ' cached, so each access repeats the exception test.
                Return CType(Me.results(0), Long)
            End Get
        End Property
    End Class
End Namespace
