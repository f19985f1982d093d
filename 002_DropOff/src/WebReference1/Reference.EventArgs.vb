' Defines the callback signatures and result holders for asynchronous calls to a remote web
' service. Each completion delegate receives a sender and an event-args object. Each event-args
' class inherits the framework's AsyncCompletedEventArgs, so it carries the failure, the
' cancellation flag and the caller's user state. Code in the same assembly builds an args object
' from an Object array of return values plus that status, because the constructors are Friend. A
' handler then reads Result, which rethrows any stored failure first and only afterwards converts
' element zero of the array to the operation's return type.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace WebReference1
    
    ''' <summary>
    ''' This handler's second parameter is the plain base AsyncCompletedEventArgs, so it has no
    ''' Result property and only Error, Cancelled and UserState can be read. Nothing on this type
    ''' throws when the call failed, so a handler must check Error itself before treating the folder
    ''' as added.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub AddFolderAjaxCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' This handler also takes the plain base args, so the same rule holds. A handler that skips
    ''' the Error check will treat a failed call exactly like a successful one, because no property
    ''' here raises the stored exception.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub AddFolderCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' From here on, most handlers take a typed args class with the same name stem. The (sender, e)
    ''' shape follows the standard event pattern, so handlers can be attached with AddHandler or
    ''' Handles. Changing the second parameter's type breaks every handler already written against
    ''' it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub CopyFileAjaxCompletedEventHandler(ByVal sender As Object, ByVal e As CopyFileAjaxCompletedEventArgs)
    
    ''' <summary>
    ''' The Ajax and non-Ajax variants of an operation each get their own delegate and args type. A
    ''' method written for one is not signature-compatible with the other, even when both args
    ''' classes expose the same Result type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub DefaultProtectedFoldersAjaxCompletedEventHandler(ByVal sender As Object, ByVal e As DefaultProtectedFoldersAjaxCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub DefaultProtectedFoldersCompletedEventHandler(ByVal sender As Object, ByVal e As DefaultProtectedFoldersCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub DeleteFilesAjaxCompletedEventHandler(ByVal sender As Object, ByVal e As DeleteFilesAjaxCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub DeleteFilesCompletedEventHandler(ByVal sender As Object, ByVal e As DeleteFilesCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub DownloadFileAjaxCompletedEventHandler(ByVal sender As Object, ByVal e As DownloadFileAjaxCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub DownloadFileCompletedEventHandler(ByVal sender As Object, ByVal e As DownloadFileCompletedEventArgs)
    
    ''' <summary>
    ''' Encryption completion gets only a non-Ajax delegate. Its args class, further down, returns
    ''' the service's output as a String.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub EncryptDataCompletedEventHandler(ByVal sender As Object, ByVal e As EncryptDataCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetFileByIdAjaxCompletedEventHandler(ByVal sender As Object, ByVal e As GetFileByIdAjaxCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetFileByIdCompletedEventHandler(ByVal sender As Object, ByVal e As GetFileByIdCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetFilesByFolderAjaxCompletedEventHandler(ByVal sender As Object, ByVal e As GetFilesByFolderAjaxCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetFilesByFolderCompletedEventHandler(ByVal sender As Object, ByVal e As GetFilesByFolderCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetFolderByIdAjaxCompletedEventHandler(ByVal sender As Object, ByVal e As GetFolderByIdAjaxCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetFolderByIdCompletedEventHandler(ByVal sender As Object, ByVal e As GetFolderByIdCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetFoldersByParentAjaxCompletedEventHandler(ByVal sender As Object, ByVal e As GetFoldersByParentAjaxCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetFoldersByParentCompletedEventHandler(ByVal sender As Object, ByVal e As GetFoldersByParentCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetMaxRequestLengthAjaxCompletedEventHandler(ByVal sender As Object, ByVal e As GetMaxRequestLengthAjaxCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetMaxRequestLengthCompletedEventHandler(ByVal sender As Object, ByVal e As GetMaxRequestLengthCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetPortalRootFoldersAjaxCompletedEventHandler(ByVal sender As Object, ByVal e As GetPortalRootFoldersAjaxCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetPortalRootFoldersCompletedEventHandler(ByVal sender As Object, ByVal e As GetPortalRootFoldersCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetPortalSpaceUsedAjaxCompletedEventHandler(ByVal sender As Object, ByVal e As GetPortalSpaceUsedAjaxCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetPortalSpaceUsedCompletedEventHandler(ByVal sender As Object, ByVal e As GetPortalSpaceUsedCompletedEventArgs)
    
    ''' <summary>
    ''' The survey list completes through this delegate. Its args class returns a SurveyInfo array,
    ''' not a single record.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetSurveysCompletedEventHandler(ByVal sender As Object, ByVal e As GetSurveysCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub GetUserCompletedEventHandler(ByVal sender As Object, ByVal e As GetUserCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub PortalsOnServerCompletedEventHandler(ByVal sender As Object, ByVal e As PortalsOnServerCompletedEventArgs)
    
    ''' <summary>
    ''' The Rsa-prefixed delegates that follow mostly pair with args whose Result is a
    ''' StatusMessage. RsaAddVolReport is different: its Result is returned as a raw Object, and
    ''' RsaDropOffCloseOutReport returns an array of HipReportData.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub RsaAddDropOffCompletedEventHandler(ByVal sender As Object, ByVal e As RsaAddDropOffCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub RsaAddVolReportCompletedEventHandler(ByVal sender As Object, ByVal e As RsaAddVolReportCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub RsaDeleteDropOffCompletedEventHandler(ByVal sender As Object, ByVal e As RsaDeleteDropOffCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub RsaDropOffCloseOutCompletedEventHandler(ByVal sender As Object, ByVal e As RsaDropOffCloseOutCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub RsaDropOffCloseOutReportCompletedEventHandler(ByVal sender As Object, ByVal e As RsaDropOffCloseOutReportCompletedEventArgs)
    
    ''' <summary>
    ''' The account-verification outcome arrives as a StatusMessage through this delegate's args.
    ''' Whether verification passed has to be read from that object, not from the absence of an
    ''' exception.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub RsaVerifyAccountInfoCompletedEventHandler(ByVal sender As Object, ByVal e As RsaVerifyAccountInfoCompletedEventArgs)
    
    ''' <summary>
    ''' This is the counterpart of the encryption delegate. Its args also expose a String result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub UnEncryptDataCompletedEventHandler(ByVal sender As Object, ByVal e As UnEncryptDataCompletedEventArgs)
    
    ''' <summary>
    ''' This class holds the outcome of the Ajax root-folder query. Result gives an IWebFolderInfo
    ''' array once the base class confirms that the call neither failed nor was cancelled.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetPortalRootFoldersAjaxCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' These are the raw return values handed over at construction; element zero is the
        ''' operation's return value. The array reference is stored as given, so later changes made
        ''' to that array by the code that built it show through Result.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Because the constructor is Friend, only code in this assembly can create these args. The
        ''' Result getter checks status before it indexes results, so a failed or cancelled instance
        ''' may hold an empty or Nothing array without Result hitting an index error.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The status must reach the base first. RaiseExceptionIfNecessary decides whether to
            ' throw by reading the Error and Cancelled values set by this call.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As IWebFolderInfo()
            Get
                ' If Error is set, this throws a TargetInvocationException whose InnerException is
                ' that error. Otherwise, if Cancelled is True, it throws
                ' InvalidOperationException. So for a call that failed with exception X, the
                ' handler's read of Result surfaces X only as InnerException.
                Me.RaiseExceptionIfNecessary
                ' CType here is a reference conversion. If element zero holds a three-entry
                ' IWebFolderInfo array, that same array object is returned; Nothing gives Nothing;
                ' any other type raises InvalidCastException. An empty results array raises
                ' IndexOutOfRangeException at this index.
                Return CType(Me.results(0),IWebFolderInfo())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' This non-Ajax twin has the same shape and Result type as the class above. The two are
    ''' separate types only so that each delegate gets its own args class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetPortalRootFoldersCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' The same array instance is returned on every read. A handler that edits its entries
        ''' changes what any later reader of Result sees on this args object.
        ''' </summary>
        Public ReadOnly Property Result() As IWebFolderInfo()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),IWebFolderInfo())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' This class holds the Ajax result of the space-used query. Result is a String converted from
    ''' element zero.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetPortalSpaceUsedAjaxCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' The value is handed back as text with no parsing. Turning it into a number is up to the
        ''' handler.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' VB's CType from Object to String also converts boxed primitives rather than
                ' failing. A boxed Integer 1024 in element zero would come back as "1024", while
                ' Nothing comes back as Nothing.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' This non-Ajax twin of the space-used args has an identical Result path.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetPortalSpaceUsedCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' This class holds the Ajax upload outcome as a String. No delegate in this file takes this
    ''' type as its second parameter.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UploadFileAjaxCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' The same Object-to-String conversion rules apply here as for the space-used
                ' result.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' This class holds the non-Ajax upload outcome, also returned as a String from element zero.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UploadFileCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' This class holds the outcome of the drop-off add call. Result is a StatusMessage, so success
    ''' or failure reported by the service lives inside that object, separate from Error.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class RsaAddDropOffCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As StatusMessage
            Get
                Me.RaiseExceptionIfNecessary
                ' This is a reference cast to StatusMessage. A returned Nothing passes through as
                ' Nothing, so a handler should test for it before reading members.
                Return CType(Me.results(0),StatusMessage)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' This class holds the close-out report outcome. Result is an array of HipReportData rows, and
    ''' a zero-length array is returned as is.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class RsaDropOffCloseOutReportCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As HipReportData()
            Get
                Me.RaiseExceptionIfNecessary
                ' The array in element zero is returned without copying. Sorting or editing it in
                ' one handler affects any other reader of this args object.
                Return CType(Me.results(0),HipReportData())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' This class holds the drop-off delete outcome, reported as a StatusMessage, with the same
    ''' status-first Result path as the add call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class RsaDeleteDropOffCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As StatusMessage
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),StatusMessage)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' This class holds the close-out action outcome, reported as a StatusMessage. The report data
    ''' itself comes through the separate close-out report args above.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class RsaDropOffCloseOutCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As StatusMessage
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),StatusMessage)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' This class holds the account-verification outcome, reported as a StatusMessage.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class RsaVerifyAccountInfoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As StatusMessage
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),StatusMessage)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' This class holds the volume-report add outcome. Unlike its neighbours, its Result is not
    ''' converted to a specific type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class RsaAddVolReportCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Element zero comes back untouched, so this getter can never raise InvalidCastException.
        ''' The handler must test the object's runtime type before using it, and it still throws
        ''' first on failure or cancellation.
        ''' </summary>
        Public ReadOnly Property Result() As Object
            Get
                Me.RaiseExceptionIfNecessary
                Return Me.results(0)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' This class holds a String result from element zero. No delegate in this file uses this type
    ''' as its second parameter.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetVersionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' This class holds the encryption call's String output, read through the usual status check
    ''' and Object-to-String conversion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class EncryptDataCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' If the service returns Nothing, the handler receives Nothing rather than an
                ' empty string.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' This class holds the output of the call paired with encryption, also as a String.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UnEncryptDataCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' This class holds the user lookup outcome as a single UserInfo object.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetUserCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As UserInfo
            Get
                Me.RaiseExceptionIfNecessary
                ' This is a reference cast. A lookup that returned Nothing yields Nothing here, so
                ' a handler cannot tell "no such user" from a successful non-empty reply without
                ' checking.
                Return CType(Me.results(0),UserInfo)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' This class holds a String result for the user-creation call. No delegate in this file takes
    ''' this type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CreateUserCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' This class holds the survey list outcome as a SurveyInfo array, returned by reference.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetSurveysCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As SurveyInfo()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),SurveyInfo())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' This class holds the outcome of the portals-on-server query as a single String. Any
    ''' splitting into separate portal entries is up to the handler.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class PortalsOnServerCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' The usual rules apply: the status check comes first, then the Object-to-String
                ' conversion, so a boxed non-string value would be turned into its text form.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
End Namespace
