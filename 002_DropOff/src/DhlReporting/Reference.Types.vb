' The data, header, delegate and event-args types that DhlReporting/Reference.vb names: the rest
' of the generated DHL reporting proxy.
Imports System.CodeDom.Compiler
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Xml.Serialization

Namespace DhlReporting

    ''' <summary>
    ''' Credentials object: as a SoapHeader subclass it is serialized into the SOAP envelope's
    ''' header rather than its body, and its three public properties become child elements named
    ''' after them in the namespace set here. IsNullable False on the root means the serializer does
    ''' not write an xsi:nil form of this element.
    ''' </summary>
    <XmlType([Namespace]:="http://webservices.DotNetNuke.com/"), XmlRoot([Namespace]:="http://webservices.DotNetNuke.com/", IsNullable:=False)> _
    Public Class IWebAuthendicationHeader
        Inherits System.Web.Services.Protocols.SoapHeader
        ''' <summary>
        ''' An absent PortalID element leaves the Integer at 0 on deserialization, so 0 cannot be
        ''' told apart from a missing value.
        ''' </summary>
        Public Property PortalID As Integer
        Public Property UserName As String
        Public Property Password As String
    End Class

    ''' <summary>
    ''' Reply of four of the six Rsa operations (add, delete, close-out and account verification),
    ''' read through the Result of their completion args.
    ''' </summary>
    <XmlType([Namespace]:="http://webservices.DotNetNuke.com/")> _
    Public Class StatusMessage
        ''' <summary>
        ''' A reply with no StatusCode element deserializes to 0, the same as an explicit 0.
        ''' </summary>
        Public Property StatusCode As Integer
        ''' <summary>
        ''' The element on the wire is named StatusMessage, like the class, while the property
        ''' carries a 1 suffix; renaming the property leaves the XML unchanged only while this
        ''' attribute keeps the element name.
        ''' </summary>
        <XmlElement("StatusMessage")> _
        Public Property StatusMessage1 As String
    End Class

    ''' <summary>
    ''' Element type of the close-out report: RsaDropOffCloseOutReportCompletedEventArgs.Result is
    ''' an array of these, each holding one waybill number and its piece count. WaybillNo is a
    ''' String, so leading zeros in a waybill number survive.
    ''' </summary>
    <XmlType([Namespace]:="http://webservices.DotNetNuke.com/")> _
    Public Class HipReportData
        Public Property WaybillNo As String
        ''' <summary>
        ''' Missing Pieces reads as 0, so a row with zero pieces and a row without the element look
        ''' the same.
        ''' </summary>
        Public Property Pieces As Integer
    End Class

    ''' <summary>
    ''' This and the next five types declare no members, so XmlSerializer builds an empty object for
    ''' each element and skips whatever child elements it contains; a Result of these types tells a
    ''' caller only whether items came back and how many.
    ''' </summary>
    <XmlType([Namespace]:="http://webservices.DotNetNuke.com/")> Public Class IWebFileInfo
    End Class
    ''' <summary>
    ''' Folder element type: GetFoldersByParent and GetPortalRootFolders return arrays of it,
    ''' GetFolderById a single one.
    ''' </summary>
    <XmlType([Namespace]:="http://webservices.DotNetNuke.com/")> Public Class IWebFolderInfo
    End Class
    ''' <summary>
    ''' Inside this namespace the name FileInfo resolves to this empty type ahead of
    ''' System.IO.FileInfo, so code in this namespace must write the full name to reach the
    ''' file-system class.
    ''' </summary>
    <XmlType([Namespace]:="http://webservices.DotNetNuke.com/")> Public Class FileInfo
    End Class
    <XmlType([Namespace]:="http://webservices.DotNetNuke.com/")> Public Class FolderInfo
    End Class
    ''' <summary>
    ''' What GetUser's completion returns; CreateUser's completion returns a String instead of this
    ''' type.
    ''' </summary>
    <XmlType([Namespace]:="http://webservices.DotNetNuke.com/")> Public Class UserInfo
    End Class
    ''' <summary>
    ''' Element type of GetSurveys' array result.
    ''' </summary>
    <XmlType([Namespace]:="http://webservices.DotNetNuke.com/")> Public Class SurveyInfo
    End Class

    ''' <summary>
    ''' AddFolder's two handlers take plain AsyncCompletedEventArgs, the only completions here with
    ''' no Result, so a handler learns the outcome from Error and Cancelled alone.
    ''' </summary>
    <GeneratedCode("System.Web.Services", "2.0.50727.3053")> Public Delegate Sub AddFolderAjaxCompletedEventHandler(ByVal sender As Object, ByVal e As AsyncCompletedEventArgs)
    <GeneratedCode("System.Web.Services", "2.0.50727.3053")> Public Delegate Sub AddFolderCompletedEventHandler(ByVal sender As Object, ByVal e As AsyncCompletedEventArgs)
    ''' <summary>
    ''' Each operation from here to UploadFile has an Ajax and a plain handler delegate, each with
    ''' its own args class even where the Result type matches; a method taking the exact args type
    ''' attaches to only one of the pair, while one declared with AsyncCompletedEventArgs fits
    ''' either through delegate parameter variance.
    ''' </summary>
    <GeneratedCode("System.Web.Services", "2.0.50727.3053")> Public Delegate Sub CopyFileAjaxCompletedEventHandler(ByVal sender As Object, ByVal e As CopyFileAjaxCompletedEventArgs)
    <GeneratedCode("System.Web.Services", "2.0.50727.3053")> Public Delegate Sub CopyFileCompletedEventHandler(ByVal sender As Object, ByVal e As CopyFileCompletedEventArgs)
    <GeneratedCode("System.Web.Services", "2.0.50727.3053")> Public Delegate Sub DefaultProtectedFoldersAjaxCompletedEventHandler(ByVal sender As Object, ByVal e As DefaultProtectedFoldersAjaxCompletedEventArgs)
    <GeneratedCode("System.Web.Services", "2.0.50727.3053")> Public Delegate Sub DefaultProtectedFoldersCompletedEventHandler(ByVal sender As Object, ByVal e As DefaultProtectedFoldersCompletedEventArgs)
    <GeneratedCode("System.Web.Services", "2.0.50727.3053")> Public Delegate Sub DeleteFilesAjaxCompletedEventHandler(ByVal sender As Object, ByVal e As DeleteFilesAjaxCompletedEventArgs)
    <GeneratedCode("System.Web.Services", "2.0.50727.3053")> Public Delegate Sub DeleteFilesCompletedEventHandler(ByVal sender As Object, ByVal e As DeleteFilesCompletedEventArgs)
    <GeneratedCode("System.Web.Services", "2.0.50727.3053")> Public Delegate Sub DownloadFileAjaxCompletedEventHandler(ByVal sender As Object, ByVal e As DownloadFileAjaxCompletedEventArgs)
    <GeneratedCode("System.Web.Services", "2.0.50727.3053")> Public Delegate Sub DownloadFileCompletedEventHandler(ByVal sender As Object, ByVal e As DownloadFileCompletedEventArgs)
    <GeneratedCode("System.Web.Services", "2.0.50727.3053")> Public Delegate Sub GetFilesByFolderAjaxCompletedEventHandler(ByVal sender As Object, ByVal e As GetFilesByFolderAjaxCompletedEventArgs)
    <GeneratedCode("System.Web.Services", "2.0.50727.3053")> Public Delegate Sub GetFilesByFolderCompletedEventHandler(ByVal sender As Object, ByVal e As GetFilesByFolderCompletedEventArgs)
    <GeneratedCode("System.Web.Services", "2.0.50727.3053")> Public Delegate Sub GetFileByIdAjaxCompletedEventHandler(ByVal sender As Object, ByVal e As GetFileByIdAjaxCompletedEventArgs)
    <GeneratedCode("System.Web.Services", "2.0.50727.3053")> Public Delegate Sub GetFileByIdCompletedEventHandler(ByVal sender As Object, ByVal e As GetFileByIdCompletedEventArgs)
    <GeneratedCode("System.Web.Services", "2.0.50727.3053")> Public Delegate Sub GetFoldersByParentAjaxCompletedEventHandler(ByVal sender As Object, ByVal e As GetFoldersByParentAjaxCompletedEventArgs)
    <GeneratedCode("System.Web.Services", "2.0.50727.3053")> Public Delegate Sub GetFoldersByParentCompletedEventHandler(ByVal sender As Object, ByVal e As GetFoldersByParentCompletedEventArgs)
    <GeneratedCode("System.Web.Services", "2.0.50727.3053")> Public Delegate Sub GetFolderByIdAjaxCompletedEventHandler(ByVal sender As Object, ByVal e As GetFolderByIdAjaxCompletedEventArgs)
    <GeneratedCode("System.Web.Services", "2.0.50727.3053")> Public Delegate Sub GetFolderByIdCompletedEventHandler(ByVal sender As Object, ByVal e As GetFolderByIdCompletedEventArgs)
    <GeneratedCode("System.Web.Services", "2.0.50727.3053")> Public Delegate Sub GetMaxRequestLengthAjaxCompletedEventHandler(ByVal sender As Object, ByVal e As GetMaxRequestLengthAjaxCompletedEventArgs)
    <GeneratedCode("System.Web.Services", "2.0.50727.3053")> Public Delegate Sub GetMaxRequestLengthCompletedEventHandler(ByVal sender As Object, ByVal e As GetMaxRequestLengthCompletedEventArgs)
    <GeneratedCode("System.Web.Services", "2.0.50727.3053")> Public Delegate Sub GetPortalRootFoldersAjaxCompletedEventHandler(ByVal sender As Object, ByVal e As GetPortalRootFoldersAjaxCompletedEventArgs)
    <GeneratedCode("System.Web.Services", "2.0.50727.3053")> Public Delegate Sub GetPortalRootFoldersCompletedEventHandler(ByVal sender As Object, ByVal e As GetPortalRootFoldersCompletedEventArgs)
    <GeneratedCode("System.Web.Services", "2.0.50727.3053")> Public Delegate Sub GetPortalSpaceUsedAjaxCompletedEventHandler(ByVal sender As Object, ByVal e As GetPortalSpaceUsedAjaxCompletedEventArgs)
    <GeneratedCode("System.Web.Services", "2.0.50727.3053")> Public Delegate Sub GetPortalSpaceUsedCompletedEventHandler(ByVal sender As Object, ByVal e As GetPortalSpaceUsedCompletedEventArgs)
    <GeneratedCode("System.Web.Services", "2.0.50727.3053")> Public Delegate Sub UploadFileAjaxCompletedEventHandler(ByVal sender As Object, ByVal e As UploadFileAjaxCompletedEventArgs)
    <GeneratedCode("System.Web.Services", "2.0.50727.3053")> Public Delegate Sub UploadFileCompletedEventHandler(ByVal sender As Object, ByVal e As UploadFileCompletedEventArgs)
    ''' <summary>
    ''' The Rsa operations and those after them come singly, with no Ajax twin; their args classes
    ''' below give the Result type of each.
    ''' </summary>
    <GeneratedCode("System.Web.Services", "2.0.50727.3053")> Public Delegate Sub RsaAddDropOffCompletedEventHandler(ByVal sender As Object, ByVal e As RsaAddDropOffCompletedEventArgs)
    <GeneratedCode("System.Web.Services", "2.0.50727.3053")> Public Delegate Sub RsaDropOffCloseOutReportCompletedEventHandler(ByVal sender As Object, ByVal e As RsaDropOffCloseOutReportCompletedEventArgs)
    <GeneratedCode("System.Web.Services", "2.0.50727.3053")> Public Delegate Sub RsaDeleteDropOffCompletedEventHandler(ByVal sender As Object, ByVal e As RsaDeleteDropOffCompletedEventArgs)
    <GeneratedCode("System.Web.Services", "2.0.50727.3053")> Public Delegate Sub RsaDropOffCloseOutCompletedEventHandler(ByVal sender As Object, ByVal e As RsaDropOffCloseOutCompletedEventArgs)
    <GeneratedCode("System.Web.Services", "2.0.50727.3053")> Public Delegate Sub RsaVerifyAccountInfoCompletedEventHandler(ByVal sender As Object, ByVal e As RsaVerifyAccountInfoCompletedEventArgs)
    <GeneratedCode("System.Web.Services", "2.0.50727.3053")> Public Delegate Sub RsaAddVolReportCompletedEventHandler(ByVal sender As Object, ByVal e As RsaAddVolReportCompletedEventArgs)
    <GeneratedCode("System.Web.Services", "2.0.50727.3053")> Public Delegate Sub GetVersionCompletedEventHandler(ByVal sender As Object, ByVal e As GetVersionCompletedEventArgs)
    <GeneratedCode("System.Web.Services", "2.0.50727.3053")> Public Delegate Sub EncryptDataCompletedEventHandler(ByVal sender As Object, ByVal e As EncryptDataCompletedEventArgs)
    <GeneratedCode("System.Web.Services", "2.0.50727.3053")> Public Delegate Sub UnEncryptDataCompletedEventHandler(ByVal sender As Object, ByVal e As UnEncryptDataCompletedEventArgs)
    <GeneratedCode("System.Web.Services", "2.0.50727.3053")> Public Delegate Sub GetUserCompletedEventHandler(ByVal sender As Object, ByVal e As GetUserCompletedEventArgs)
    <GeneratedCode("System.Web.Services", "2.0.50727.3053")> Public Delegate Sub CreateUserCompletedEventHandler(ByVal sender As Object, ByVal e As CreateUserCompletedEventArgs)
    <GeneratedCode("System.Web.Services", "2.0.50727.3053")> Public Delegate Sub GetSurveysCompletedEventHandler(ByVal sender As Object, ByVal e As GetSurveysCompletedEventArgs)
    <GeneratedCode("System.Web.Services", "2.0.50727.3053")> Public Delegate Sub PortalsOnServerCompletedEventHandler(ByVal sender As Object, ByVal e As PortalsOnServerCompletedEventArgs)

    ''' <summary>
    ''' Completion args follow one pattern from here down: the constructor stores the reply values
    ''' as received, and the Result property checks for failure or cancellation before unwrapping
    ''' element 0. CopyFile in its Ajax form yields a String.
    ''' </summary>
    <GeneratedCode("System.Web.Services", "2.0.50727.3053"), DebuggerStepThrough(), DesignerCategory("code")> _
    Public Class CopyFileAjaxCompletedEventArgs
        Inherits AsyncCompletedEventArgs
        ''' <summary>
        ''' Reply values in order; this class reads only index 0, so any further elements are
        ''' ignored.
        ''' </summary>
        Private results() As Object
        ''' <summary>
        ''' Friend, so only code in this assembly can construct one; code in other assemblies can
        ''' read it but not create it.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base class exposes these as Error, Cancelled and UserState; UserState lets a
            ' handler match this completion to the call that started it when several are in
            ' flight.
            MyBase.New(exception, cancelled, userState)
            ' Arrays are reference types, so this keeps the caller's array itself; later writes to
            ' that array show up in Result.
            Me.results = results
        End Sub
        ''' <summary>
        ''' Read-only, and each read repeats the failure check and the conversion, so reading it
        ''' twice costs the same both times.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                ' Throws before results is touched: TargetInvocationException wrapping Error if
                ' the call failed, else InvalidOperationException if it was cancelled. Error is
                ' tested first, so a call that both failed and was cancelled reports the failure.
                Me.RaiseExceptionIfNecessary
                ' CType to String follows VB conversion rules: a Nothing element gives Nothing,
                ' and a boxed number such as 42 comes back as "42" instead of throwing.
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same String result as the Ajax class above; the two differ only in which delegate hands them
    ''' to a handler.
    ''' </summary>
    <GeneratedCode("System.Web.Services", "2.0.50727.3053"), DebuggerStepThrough(), DesignerCategory("code")> _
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
                ' Once the failure check passes, an empty results array fails here with
                ' IndexOutOfRangeException and a Nothing array with NullReferenceException.
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' DefaultProtectedFolders in its Ajax form reports a Boolean.
    ''' </summary>
    <GeneratedCode("System.Web.Services", "2.0.50727.3053"), DebuggerStepThrough(), DesignerCategory("code")> _
    Public Class DefaultProtectedFoldersAjaxCompletedEventArgs
        Inherits AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        ''' <summary>
        ''' A Boolean Result has no Nothing state, unlike the String and array results nearby.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' CType of a Nothing element to Boolean yields False, so {Nothing} and {False}
                ' both read as False; {True} reads as True, and a string element "True" converts
                ' to True as well.
                Return CType(Me.results(0), Boolean)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Plain DefaultProtectedFolders completion, with the same Boolean result and conversion as the
    ''' Ajax class above.
    ''' </summary>
    <GeneratedCode("System.Web.Services", "2.0.50727.3053"), DebuggerStepThrough(), DesignerCategory("code")> _
    Public Class DefaultProtectedFoldersCompletedEventArgs
        Inherits AsyncCompletedEventArgs
        Private results() As Object
        ''' <summary>
        ''' The base constructor fixes Error and Cancelled at creation and nothing in this class
        ''' changes them later, so whether Result throws is settled once the object exists.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As Boolean
            Get
                ' Reading Result on a cancelled or failed call throws even when results holds a
                ' value, so a handler that wants no exception tests e.Error and e.Cancelled before
                ' reading it.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), Boolean)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' DeleteFiles in Ajax form; its Result is one String rather than an array.
    ''' </summary>
    <GeneratedCode("System.Web.Services", "2.0.50727.3053"), DebuggerStepThrough(), DesignerCategory("code")> _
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
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Plain DeleteFiles completion, String result.
    ''' </summary>
    <GeneratedCode("System.Web.Services", "2.0.50727.3053"), DebuggerStepThrough(), DesignerCategory("code")> _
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

    ''' <summary>
    ''' DownloadFile in Ajax form returns a Byte array.
    ''' </summary>
    <GeneratedCode("System.Web.Services", "2.0.50727.3053"), DebuggerStepThrough(), DesignerCategory("code")> _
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
                ' The cast hands back the same array object on every read, so a handler that
                ' changes its bytes changes what every later reader of Result sees.
                Return CType(Me.results(0), Byte())
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Plain DownloadFile completion, also a Byte array; a Nothing element passes through as
    ''' Nothing rather than an empty array.
    ''' </summary>
    <GeneratedCode("System.Web.Services", "2.0.50727.3053"), DebuggerStepThrough(), DesignerCategory("code")> _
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
                Return CType(Me.results(0), Byte())
            End Get
        End Property
    End Class

    ''' <summary>
    ''' GetFilesByFolder in Ajax form returns an array of the member-less IWebFileInfo, so only the
    ''' element count carries information.
    ''' </summary>
    <GeneratedCode("System.Web.Services", "2.0.50727.3053"), DebuggerStepThrough(), DesignerCategory("code")> _
    Public Class GetFilesByFolderAjaxCompletedEventArgs
        Inherits AsyncCompletedEventArgs
        ''' <summary>
        ''' Kept unconverted; the cast to IWebFileInfo() happens on each read of Result, not here,
        ''' so a bad element only fails when Result is read.
        ''' </summary>
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As IWebFileInfo()
            Get
                Me.RaiseExceptionIfNecessary
                ' Element 0 must hold an IWebFileInfo array, or an array of a type derived from
                ' it; any other object throws InvalidCastException, and Nothing passes through as
                ' Nothing.
                Return CType(Me.results(0), IWebFileInfo())
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Plain GetFilesByFolder completion with the same array result.
    ''' </summary>
    <GeneratedCode("System.Web.Services", "2.0.50727.3053"), DebuggerStepThrough(), DesignerCategory("code")> _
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

    ''' <summary>
    ''' GetFileById in Ajax form yields a single IWebFileInfo, not an array.
    ''' </summary>
    <GeneratedCode("System.Web.Services", "2.0.50727.3053"), DebuggerStepThrough(), DesignerCategory("code")> _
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
                Return CType(Me.results(0), IWebFileInfo)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Plain GetFileById completion; a Nothing element gives a Nothing Result, distinct from an
    ''' empty object.
    ''' </summary>
    <GeneratedCode("System.Web.Services", "2.0.50727.3053"), DebuggerStepThrough(), DesignerCategory("code")> _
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

    ''' <summary>
    ''' GetFoldersByParent in Ajax form returns an IWebFolderInfo array.
    ''' </summary>
    <GeneratedCode("System.Web.Services", "2.0.50727.3053"), DebuggerStepThrough(), DesignerCategory("code")> _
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
                ' Folder arrays come back in the order the reply lists them; nothing here sorts or
                ' filters them.
                Return CType(Me.results(0), IWebFolderInfo())
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Plain GetFoldersByParent completion.
    ''' </summary>
    <GeneratedCode("System.Web.Services", "2.0.50727.3053"), DebuggerStepThrough(), DesignerCategory("code")> _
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

    ''' <summary>
    ''' GetFolderById in Ajax form returns one IWebFolderInfo.
    ''' </summary>
    <GeneratedCode("System.Web.Services", "2.0.50727.3053"), DebuggerStepThrough(), DesignerCategory("code")> _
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
                Return CType(Me.results(0), IWebFolderInfo)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Plain GetFolderById completion, one IWebFolderInfo.
    ''' </summary>
    <GeneratedCode("System.Web.Services", "2.0.50727.3053"), DebuggerStepThrough(), DesignerCategory("code")> _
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

    ''' <summary>
    ''' GetMaxRequestLength in Ajax form reports a Long.
    ''' </summary>
    <GeneratedCode("System.Web.Services", "2.0.50727.3053"), DebuggerStepThrough(), DesignerCategory("code")> _
    Public Class GetMaxRequestLengthAjaxCompletedEventArgs
        Inherits AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        ''' <summary>
        ''' Long is a value type, so unlike the String results this one can never be Nothing.
        ''' </summary>
        Public ReadOnly Property Result() As Long
            Get
                Me.RaiseExceptionIfNecessary
                ' Conversion to Long turns Nothing into 0 and widens a boxed Integer such as 4096
                ' to 4096L; a Double or Decimal beyond Long's range throws OverflowException.
                Return CType(Me.results(0), Long)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Plain GetMaxRequestLength completion; a 0 Result may mean the element was Nothing.
    ''' </summary>
    <GeneratedCode("System.Web.Services", "2.0.50727.3053"), DebuggerStepThrough(), DesignerCategory("code")> _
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
                Return CType(Me.results(0), Long)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' GetPortalRootFolders in Ajax form returns an IWebFolderInfo array, like GetFoldersByParent.
    ''' </summary>
    <GeneratedCode("System.Web.Services", "2.0.50727.3053"), DebuggerStepThrough(), DesignerCategory("code")> _
    Public Class GetPortalRootFoldersAjaxCompletedEventArgs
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

    ''' <summary>
    ''' Plain GetPortalRootFolders completion.
    ''' </summary>
    <GeneratedCode("System.Web.Services", "2.0.50727.3053"), DebuggerStepThrough(), DesignerCategory("code")> _
    Public Class GetPortalRootFoldersCompletedEventArgs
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

    ''' <summary>
    ''' GetPortalSpaceUsed in Ajax form returns a String; any numeric use needs a parse first.
    ''' </summary>
    <GeneratedCode("System.Web.Services", "2.0.50727.3053"), DebuggerStepThrough(), DesignerCategory("code")> _
    Public Class GetPortalSpaceUsedAjaxCompletedEventArgs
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

    ''' <summary>
    ''' Plain GetPortalSpaceUsed completion, String result.
    ''' </summary>
    <GeneratedCode("System.Web.Services", "2.0.50727.3053"), DebuggerStepThrough(), DesignerCategory("code")> _
    Public Class GetPortalSpaceUsedCompletedEventArgs
        Inherits AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        ''' <summary>
        ''' Typed String, so Nothing is possible here, unlike the Long of GetMaxRequestLength.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' UploadFile in Ajax form returns a String.
    ''' </summary>
    <GeneratedCode("System.Web.Services", "2.0.50727.3053"), DebuggerStepThrough(), DesignerCategory("code")> _
    Public Class UploadFileAjaxCompletedEventArgs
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

    ''' <summary>
    ''' Plain UploadFile completion, String result.
    ''' </summary>
    <GeneratedCode("System.Web.Services", "2.0.50727.3053"), DebuggerStepThrough(), DesignerCategory("code")> _
    Public Class UploadFileCompletedEventArgs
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

    ''' <summary>
    ''' RsaAddDropOff returns a StatusMessage, the reply type shared with delete, close-out and
    ''' account verification.
    ''' </summary>
    <GeneratedCode("System.Web.Services", "2.0.50727.3053"), DebuggerStepThrough(), DesignerCategory("code")> _
    Public Class RsaAddDropOffCompletedEventArgs
        Inherits AsyncCompletedEventArgs
        ''' <summary>
        ''' As with the file classes, conversion waits until Result is read, so a handler that only
        ''' checks Error never triggers the StatusMessage cast.
        ''' </summary>
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As StatusMessage
            Get
                Me.RaiseExceptionIfNecessary
                ' The cast returns the deserialized StatusMessage itself; a Nothing element gives
                ' a Nothing Result, so reading StatusCode from it then throws
                ' NullReferenceException.
                Return CType(Me.results(0), StatusMessage)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The close-out report returns a HipReportData array, one element per waybill row; Nothing and
    ''' an empty array are separate results a handler has to allow for.
    ''' </summary>
    <GeneratedCode("System.Web.Services", "2.0.50727.3053"), DebuggerStepThrough(), DesignerCategory("code")> _
    Public Class RsaDropOffCloseOutReportCompletedEventArgs
        Inherits AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As HipReportData()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), HipReportData())
            End Get
        End Property
    End Class

    ''' <summary>
    ''' RsaDeleteDropOff reports through the same StatusMessage type.
    ''' </summary>
    <GeneratedCode("System.Web.Services", "2.0.50727.3053"), DebuggerStepThrough(), DesignerCategory("code")> _
    Public Class RsaDeleteDropOffCompletedEventArgs
        Inherits AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As StatusMessage
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), StatusMessage)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' RsaDropOffCloseOut returns only a StatusMessage; the per-waybill figures come from the
    ''' close-out report's HipReportData instead.
    ''' </summary>
    <GeneratedCode("System.Web.Services", "2.0.50727.3053"), DebuggerStepThrough(), DesignerCategory("code")> _
    Public Class RsaDropOffCloseOutCompletedEventArgs
        Inherits AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        ''' <summary>
        ''' Typed StatusMessage, so a caller reads the outcome code from StatusCode and any text
        ''' from StatusMessage1.
        ''' </summary>
        Public ReadOnly Property Result() As StatusMessage
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), StatusMessage)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' RsaVerifyAccountInfo also answers with a StatusMessage; its StatusCode and StatusMessage1
    ''' are the only data it returns.
    ''' </summary>
    <GeneratedCode("System.Web.Services", "2.0.50727.3053"), DebuggerStepThrough(), DesignerCategory("code")> _
    Public Class RsaVerifyAccountInfoCompletedEventArgs
        Inherits AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As StatusMessage
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), StatusMessage)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' RsaAddVolReport's Result is typed Object, the only such case among these classes.
    ''' </summary>
    <GeneratedCode("System.Web.Services", "2.0.50727.3053"), DebuggerStepThrough(), DesignerCategory("code")> _
    Public Class RsaAddVolReportCompletedEventArgs
        Inherits AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As Object
            Get
                Me.RaiseExceptionIfNecessary
                ' CType to Object converts nothing: element 0 comes back as is, of whatever type
                ' it holds, so a caller tests its type with TypeOf before using it.
                Return CType(Me.results(0), Object)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' GetVersion returns its answer as a String.
    ''' </summary>
    <GeneratedCode("System.Web.Services", "2.0.50727.3053"), DebuggerStepThrough(), DesignerCategory("code")> _
    Public Class GetVersionCompletedEventArgs
        Inherits AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                ' A failed GetVersion call still reaches the handler, which meets the exception
                ' only when it reads Result here.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' EncryptData returns a String.
    ''' </summary>
    <GeneratedCode("System.Web.Services", "2.0.50727.3053"), DebuggerStepThrough(), DesignerCategory("code")> _
    Public Class EncryptDataCompletedEventArgs
        Inherits AsyncCompletedEventArgs
        Private results() As Object
        ''' <summary>
        ''' The reply arrives here already deserialized; this class itself does no encryption or
        ''' decoding.
        ''' </summary>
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

    ''' <summary>
    ''' UnEncryptData also returns a String, so it and EncryptData share the same String conversion
    ''' of element 0.
    ''' </summary>
    <GeneratedCode("System.Web.Services", "2.0.50727.3053"), DebuggerStepThrough(), DesignerCategory("code")> _
    Public Class UnEncryptDataCompletedEventArgs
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

    ''' <summary>
    ''' GetUser returns a single UserInfo, which has no members, so its Result tells only whether a
    ''' user element came back.
    ''' </summary>
    <GeneratedCode("System.Web.Services", "2.0.50727.3053"), DebuggerStepThrough(), DesignerCategory("code")> _
    Public Class GetUserCompletedEventArgs
        Inherits AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        ''' <summary>
        ''' UserInfo is a reference type, so Result is Nothing whenever element 0 is.
        ''' </summary>
        Public ReadOnly Property Result() As UserInfo
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), UserInfo)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' CreateUser returns a String rather than a UserInfo.
    ''' </summary>
    <GeneratedCode("System.Web.Services", "2.0.50727.3053"), DebuggerStepThrough(), DesignerCategory("code")> _
    Public Class CreateUserCompletedEventArgs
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

    ''' <summary>
    ''' GetSurveys returns a SurveyInfo array; each element is an empty object.
    ''' </summary>
    <GeneratedCode("System.Web.Services", "2.0.50727.3053"), DebuggerStepThrough(), DesignerCategory("code")> _
    Public Class GetSurveysCompletedEventArgs
        Inherits AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        ''' <summary>
        ''' Element 0 must be a SurveyInfo array; a single SurveyInfo object would fail the cast
        ''' with InvalidCastException.
        ''' </summary>
        Public ReadOnly Property Result() As SurveyInfo()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), SurveyInfo())
            End Get
        End Property
    End Class

    ''' <summary>
    ''' PortalsOnServer returns one String, not an array.
    ''' </summary>
    <GeneratedCode("System.Web.Services", "2.0.50727.3053"), DebuggerStepThrough(), DesignerCategory("code")> _
    Public Class PortalsOnServerCompletedEventArgs
        Inherits AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                ' Element 0 goes through the same String conversion as the other String results,
                ' so a non-string reply value is converted, not rejected.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class
End Namespace
