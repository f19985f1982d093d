Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace WebReference1
    
    ''' <summary>
    ''' SOAP client for the portal service's WebServiceSoap binding. Every operation has a blocking
    ''' form that returns the result or throws, and an event-based Async form that reports through
    ''' the matching ...Completed event. Requests are written with this namespace and the SOAPAction
    ''' URIs below, so these must agree with what the service expects. The XmlInclude entries make
    ''' FolderInfo and FileInfo known to the XmlSerializer built for this class, so elements of
    ''' those types can be read where a base type is declared.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="WebServiceSoap", [Namespace]:="http://webservices.DotNetNuke.com/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FolderInfo)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FileInfo))>  _
    Public Class WebService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' There is one completion callback per operation. It stays Nothing until the first Async
        ''' call of that operation, then is created once and reused by every later call.
        ''' </summary>
        Private AddFolderAjaxOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Holds the header value sent with every method whose SoapHeader attribute names
        ''' IWebAuthendicationHeaderValue. One value serves all calls on this instance, so changing
        ''' it affects every call made afterwards.
        ''' </summary>
        Private iWebAuthendicationHeaderValueField As IWebAuthendicationHeader
        
        ''' <summary>
        ''' Each operation keeps its own callback field because the delegate decides which
        ''' On...OperationCompleted method, and so which event, a finished call reaches. AddFolder
        ''' and AddFolderAjax are different SOAP actions, so their completions stay apart: a handler
        ''' on AddFolderCompleted never sees an AddFolderAjax call, and the reverse holds as well.
        ''' Sharing one field between two operations would send both operations' completions to a
        ''' single event.
        ''' </summary>
        Private AddFolderOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The field is typed SendOrPostCallback because InvokeAsync hands its completion back
        ''' through that delegate type, passing an InvokeCompletedEventArgs typed only as Object.
        ''' That is why each On...OperationCompleted method below takes a single Object parameter
        ''' and casts it before use.
        ''' </summary>
        Private CopyFileAjaxOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CopyFileOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DefaultProtectedFoldersAjaxOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DefaultProtectedFoldersOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DeleteFilesAjaxOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DeleteFilesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DownloadFileAjaxOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DownloadFileOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetFilesByFolderAjaxOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetFilesByFolderOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetFileByIdAjaxOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetFileByIdOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetFoldersByParentAjaxOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetFoldersByParentOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetFolderByIdAjaxOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetFolderByIdOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetMaxRequestLengthAjaxOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetMaxRequestLengthOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetPortalRootFoldersAjaxOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetPortalRootFoldersOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetPortalSpaceUsedAjaxOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetPortalSpaceUsedOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UploadFileAjaxOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UploadFileOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' From this field on, no operation has an Ajax twin, so each has one callback, one
        ''' blocking method, two Async overloads and one Completed event. The drop-off, close-out,
        ''' report, volume, version, encryption, user, survey and portal operations all follow this
        ''' single-form layout, and all of them carry the authentication header.
        ''' </summary>
        Private RsaAddDropOffOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RsaDropOffCloseOutReportOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RsaDeleteDropOffOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RsaDropOffCloseOutOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RsaVerifyAccountInfoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RsaAddVolReportOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetVersionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private EncryptDataOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UnEncryptDataOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetUserOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CreateUserOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetSurveysOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This is the last callback field. Adding an operation means adding a field like this one,
        ''' an event, a blocking method with SoapDocumentMethod and SoapHeader attributes, two Async
        ''' overloads and an On...OperationCompleted method. The operation name string in the
        ''' blocking method's Invoke call and in the Async overload's InvokeAsync call must be the
        ''' same, and must equal the blocking method's name.
        ''' </summary>
        Private PortalsOnServerOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Stays False only when the constructor itself turned default credentials on for a
        ''' localhost address. The shadowed UseDefaultCredentials setter makes it True. The Url
        ''' setter reads it to decide whether it may turn those credentials off again.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' VB requires the base constructor call to come before any other statement. Only after it
        ''' has run can the Url and UseDefaultCredentials assignments below reach the base
        ''' properties they write, and only then can the shadowed Url setter read MyBase.Url for its
        ''' first check.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' This runs through the shadowed Url setter. The base address is still Nothing here,
            ' so the setter's first check returns False and it only stores the value. The address
            ' names no port, so System.Uri reports port 80, which is below 1024.
            ' IsLocalFileSystemWebService therefore returns False and the Else branch runs. A
            ' localhost address with a port such as 8080 would take the first branch instead.
            Me.Url = "http://localhost/dnn_webservice/DesktopModules/IWeb/webservice.asmx"
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' Assigning through the shadowed property also sets
                ' useDefaultCredentialsSetExplicitly to True, so the next line must run after it
                ' to mark the choice as implicit. Swapping the two leaves the flag True, and the
                ' Url setter would then never switch default credentials off.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' Marking the choice explicit here makes the Url setter's second check fail from
                ' now on, because no code in this class sets the flag back to False outside the
                ' constructor. Later Url changes therefore never turn default credentials off on
                ' this path. UseDefaultCredentials keeps the value the base constructor gave it
                ' until a caller assigns it.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Every SoapHeader attribute in this class finds this property by its name given as a
        ''' string. If the property is renamed without changing those strings, every method that
        ''' still names the old string breaks.
        ''' </summary>
        Public Property IWebAuthendicationHeaderValue() As IWebAuthendicationHeader
            Get
                ' Invoke reads this property each time it builds a request for a method whose
                ' SoapHeader attribute names it. The header that goes into the envelope is
                ' therefore the one present when the call is made, not the one present when the
                ' client was constructed.
                Return Me.iWebAuthendicationHeaderValueField
            End Get
            Set
                ' Nothing checks value. Nothing is accepted and replaces any earlier header for
                ' every later call on this instance. Callers that share one client between several
                ' identities must set this before each call, and must not let two threads do so at
                ' once, because the single field serves all of them.
                Me.iWebAuthendicationHeaderValueField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows does not override. Code that holds this object as SoapHttpClientProtocol or
        ''' WebClientProtocol calls the base Url directly and skips the credential switch below.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                ' The getter reads the base storage directly. Reads through this class and reads
                ' through a base-class reference therefore always agree; only the setters differ,
                ' because this one runs the credential check before storing.
                Return MyBase.Url
            End Get
            Set
                ' This reads MyBase.Url before the new value is stored, so the first check looks
                ' at the old address and the third at the new one. Default credentials are
                ' switched off only when all three hold: the old address is localhost on port 1024
                ' or above, nobody has set UseDefaultCredentials through this class, and the new
                ' address is not such a localhost one.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' The switch goes through MyBase rather than Me so that
                    ' useDefaultCredentialsSetExplicitly stays False. Going through the shadowed
                    ' property here would set the flag and stop this check from ever firing again.
                    ' Worked case: a client whose old address is localhost on port 8080, with the
                    ' flag False, is pointed at a remote host on port 80. The first check is True,
                    ' the second is True and the new address is not local, so default credentials
                    ' go off.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The value is stored only after the checks. When the first two checks pass and
                ' value is not an absolute URI, the Uri constructor throws and the previous
                ' address stays in place.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Any assignment here, True or False, pins the choice. After it, the Url setter leaves
        ''' UseDefaultCredentials alone whatever address is set. A caller that uses a base-class
        ''' reference bypasses this, because the property is shadowed, not overridden.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Each event declaration also creates a hidden field with the same name plus an Event
        ''' suffix, such as AddFolderAjaxCompletedEvent. The On...OperationCompleted methods test
        ''' those fields so they build event arguments only when someone has subscribed.
        ''' </summary>
        Public Event AddFolderAjaxCompleted As AddFolderAjaxCompletedEventHandler
        
        ''' <summary>
        ''' Plain and Ajax forms raise different events, so code that starts calls through both
        ''' forms of an operation must subscribe to both to see every completion. A handler attached
        ''' after a call has started still receives that call's completion, because the
        ''' On...OperationCompleted method tests the event field only when the callback runs.
        ''' </summary>
        Public Event AddFolderCompleted As AddFolderCompletedEventHandler
        
        Public Event CopyFileAjaxCompleted As CopyFileAjaxCompletedEventHandler
        
        Public Event CopyFileCompleted As CopyFileCompletedEventHandler
        
        Public Event DefaultProtectedFoldersAjaxCompleted As DefaultProtectedFoldersAjaxCompletedEventHandler
        
        Public Event DefaultProtectedFoldersCompleted As DefaultProtectedFoldersCompletedEventHandler
        
        Public Event DeleteFilesAjaxCompleted As DeleteFilesAjaxCompletedEventHandler
        
        Public Event DeleteFilesCompleted As DeleteFilesCompletedEventHandler
        
        Public Event DownloadFileAjaxCompleted As DownloadFileAjaxCompletedEventHandler
        
        Public Event DownloadFileCompleted As DownloadFileCompletedEventHandler
        
        Public Event GetFilesByFolderAjaxCompleted As GetFilesByFolderAjaxCompletedEventHandler
        
        Public Event GetFilesByFolderCompleted As GetFilesByFolderCompletedEventHandler
        
        Public Event GetFileByIdAjaxCompleted As GetFileByIdAjaxCompletedEventHandler
        
        Public Event GetFileByIdCompleted As GetFileByIdCompletedEventHandler
        
        Public Event GetFoldersByParentAjaxCompleted As GetFoldersByParentAjaxCompletedEventHandler
        
        Public Event GetFoldersByParentCompleted As GetFoldersByParentCompletedEventHandler
        
        Public Event GetFolderByIdAjaxCompleted As GetFolderByIdAjaxCompletedEventHandler
        
        Public Event GetFolderByIdCompleted As GetFolderByIdCompletedEventHandler
        
        Public Event GetMaxRequestLengthAjaxCompleted As GetMaxRequestLengthAjaxCompletedEventHandler
        
        Public Event GetMaxRequestLengthCompleted As GetMaxRequestLengthCompletedEventHandler
        
        Public Event GetPortalRootFoldersAjaxCompleted As GetPortalRootFoldersAjaxCompletedEventHandler
        
        Public Event GetPortalRootFoldersCompleted As GetPortalRootFoldersCompletedEventHandler
        
        Public Event GetPortalSpaceUsedAjaxCompleted As GetPortalSpaceUsedAjaxCompletedEventHandler
        
        Public Event GetPortalSpaceUsedCompleted As GetPortalSpaceUsedCompletedEventHandler
        
        Public Event UploadFileAjaxCompleted As UploadFileAjaxCompletedEventHandler
        
        Public Event UploadFileCompleted As UploadFileCompletedEventHandler
        
        ''' <summary>
        ''' Except for the two AddFolder events, every event builds an args object from the whole
        ''' Results array together with Error, Cancelled and UserState. A handler gets the
        ''' operation's output from that args object rather than from the client, and it should look
        ''' at Error first, since a failed call carries no usable result.
        ''' </summary>
        Public Event RsaAddDropOffCompleted As RsaAddDropOffCompletedEventHandler
        
        Public Event RsaDropOffCloseOutReportCompleted As RsaDropOffCloseOutReportCompletedEventHandler
        
        Public Event RsaDeleteDropOffCompleted As RsaDeleteDropOffCompletedEventHandler
        
        Public Event RsaDropOffCloseOutCompleted As RsaDropOffCloseOutCompletedEventHandler
        
        Public Event RsaVerifyAccountInfoCompleted As RsaVerifyAccountInfoCompletedEventHandler
        
        Public Event RsaAddVolReportCompleted As RsaAddVolReportCompletedEventHandler
        
        Public Event GetVersionCompleted As GetVersionCompletedEventHandler
        
        Public Event EncryptDataCompleted As EncryptDataCompletedEventHandler
        
        Public Event UnEncryptDataCompleted As UnEncryptDataCompletedEventHandler
        
        Public Event GetUserCompleted As GetUserCompletedEventHandler
        
        Public Event CreateUserCompleted As CreateUserCompletedEventHandler
        
        Public Event GetSurveysCompleted As GetSurveysCompletedEventHandler
        
        Public Event PortalsOnServerCompleted As PortalsOnServerCompletedEventHandler
        
        ''' <summary>
        ''' This is the only operation here without a SoapHeader attribute, so
        ''' IWebAuthendicationHeaderValue is never sent with it. Portal, user and password travel
        ''' only as body parameters. It returns nothing, so its async form reports only error,
        ''' cancellation and user state.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/AddFolderAjax", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub AddFolderAjax(ByVal portalid As Integer, ByVal userId As Integer, ByVal username As String, ByVal password As String, ByVal moduleId As Integer, ByVal webPageCall As Boolean, ByVal encrypted As Boolean, ByVal parentFolderId As Integer, ByVal newFolderName As String)
            ' Invoke pairs this array with the method's parameters by position, so the order must
            ' follow the signature exactly. The element names in the SOAP body come from the
            ' parameter names.
            Me.Invoke("AddFolderAjax", New Object() {portalid, userId, username, password, moduleId, webPageCall, encrypted, parentFolderId, newFolderName})
        End Sub
        
        Public Overloads Sub AddFolderAjaxAsync(ByVal portalid As Integer, ByVal userId As Integer, ByVal username As String, ByVal password As String, ByVal moduleId As Integer, ByVal webPageCall As Boolean, ByVal encrypted As Boolean, ByVal parentFolderId As Integer, ByVal newFolderName As String)
            ' Passes Nothing as userState. In the Completed event, this call cannot be told apart
            ' from other Nothing-state calls of the same operation.
            Me.AddFolderAjaxAsync(portalid, userId, username, password, moduleId, webPageCall, encrypted, parentFolderId, newFolderName, Nothing)
        End Sub
        
        ''' <summary>
        ''' The parameters are those of the blocking AddFolderAjax plus userState. userState is
        ''' never sent to the service. It only comes back in the Completed event args, and it is the
        ''' value CancelAsync takes to pick out this call.
        ''' </summary>
        Public Overloads Sub AddFolderAjaxAsync(ByVal portalid As Integer, ByVal userId As Integer, ByVal username As String, ByVal password As String, ByVal moduleId As Integer, ByVal webPageCall As Boolean, ByVal encrypted As Boolean, ByVal parentFolderId As Integer, ByVal newFolderName As String, ByVal userState As Object)
            ' No lock guards this test. Two threads racing here would each store a delegate bound
            ' to the same method on this same instance, so whichever store lands last, completions
            ' are routed the same way.
            If (Me.AddFolderAjaxOperationCompleted Is Nothing) Then
                ' AddressOf Me binds the instance method. That binding is what lets the callback
                ' reach this object's event fields when it later runs on the captured context.
                Me.AddFolderAjaxOperationCompleted = AddressOf Me.OnAddFolderAjaxOperationCompleted
            End If
            ' InvokeAsync finds the method named by this string, AddFolderAjax, to read its SOAP
            ' attributes, so every async overload depends on the blocking method keeping that
            ' exact name. Calls still pending may not share the same non-Nothing userState;
            ' InvokeAsync refuses a duplicate.
            Me.InvokeAsync("AddFolderAjax", New Object() {portalid, userId, username, password, moduleId, webPageCall, encrypted, parentFolderId, newFolderName}, Me.AddFolderAjaxOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs on the SynchronizationContext captured when InvokeAsync was called, so a call
        ''' started on the Windows Forms UI thread completes on that thread. With no handler
        ''' attached, the outcome, including any error, is dropped without notice.
        ''' </summary>
        Private Sub OnAddFolderAjaxOperationCompleted(ByVal arg As Object)
            If (Not (Me.AddFolderAjaxCompletedEvent) Is Nothing) Then
                ' The base class passes an InvokeCompletedEventArgs as the callback's Object
                ' argument. The direct CType relies on that and would throw InvalidCastException
                ' if this method were ever wired to a caller that passed anything else.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Plain AsyncCompletedEventArgs is enough here because AddFolderAjax returns no
                ' value. Error carries any SOAP fault or transport failure, and UserState is the
                ' object passed to the Async call.
                RaiseEvent AddFolderAjaxCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Header form of AddFolder: the caller supplies only the folder id and name, and identity
        ''' comes from IWebAuthendicationHeaderValue. Like AddFolderAjax, it returns nothing.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/AddFolder", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Sub AddFolder(ByVal folderId As Integer, ByVal newFolderName As String)
            ' Because of the SoapHeader attribute, Invoke writes IWebAuthendicationHeaderValue
            ' into the envelope header and the two arguments into the body. The string passed here
            ' only selects this method, whose attributes supply the SOAPAction and the namespaces.
            ' The returned array is discarded, since AddFolder returns nothing.
            Me.Invoke("AddFolder", New Object() {folderId, newFolderName})
        End Sub
        
        Public Overloads Sub AddFolderAsync(ByVal folderId As Integer, ByVal newFolderName As String)
            ' Forwards with Nothing as userState. All argument handling lives in the
            ' three-argument overload, so a change made there covers both entry points.
            Me.AddFolderAsync(folderId, newFolderName, Nothing)
        End Sub
        
        Public Overloads Sub AddFolderAsync(ByVal folderId As Integer, ByVal newFolderName As String, ByVal userState As Object)
            If (Me.AddFolderOperationCompleted Is Nothing) Then
                Me.AddFolderOperationCompleted = AddressOf Me.OnAddFolderOperationCompleted
            End If
            ' The string must stay AddFolder, the name of the blocking method whose attributes
            ' describe the message.
            Me.InvokeAsync("AddFolder", New Object() {folderId, newFolderName}, Me.AddFolderOperationCompleted, userState)
        End Sub
        
        Private Sub OnAddFolderOperationCompleted(ByVal arg As Object)
            If (Not (Me.AddFolderCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error is set when the server returned a fault or the transport failed. Since the
                ' operation returns no value, the only sign that the call went through is Error
                ' being Nothing together with Cancelled being False, so handlers should check both
                ' before treating the call as done.
                RaiseEvent AddFolderCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The Ajax forms send portal, user, password, module and the two flags as body parameters
        ''' and also carry the header. The plain forms rely on the header and the bare arguments
        ''' only.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/CopyFileAjax", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Function CopyFileAjax(ByVal portalid As Integer, ByVal userId As Integer, ByVal username As String, ByVal password As String, ByVal moduleId As Integer, ByVal webPageCall As Boolean, ByVal encrypted As Boolean, ByVal sourceFileID As Integer, ByVal destFolderId As Integer, ByVal destFileName As String) As String
            ' Blocks until the response arrives or Timeout elapses. A server fault surfaces as
            ' SoapException and a transport failure as WebException; neither is caught here.
            Dim results() As Object = Me.Invoke("CopyFileAjax", New Object() {portalid, userId, username, password, moduleId, webPageCall, encrypted, sourceFileID, destFolderId, destFileName})
            ' results(0) is the returned value. Further elements would hold ByRef or out values,
            ' and this operation has none.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub CopyFileAjaxAsync(ByVal portalid As Integer, ByVal userId As Integer, ByVal username As String, ByVal password As String, ByVal moduleId As Integer, ByVal webPageCall As Boolean, ByVal encrypted As Boolean, ByVal sourceFileID As Integer, ByVal destFolderId As Integer, ByVal destFileName As String)
            Me.CopyFileAjaxAsync(portalid, userId, username, password, moduleId, webPageCall, encrypted, sourceFileID, destFolderId, destFileName, Nothing)
        End Sub
        
        Public Overloads Sub CopyFileAjaxAsync(ByVal portalid As Integer, ByVal userId As Integer, ByVal username As String, ByVal password As String, ByVal moduleId As Integer, ByVal webPageCall As Boolean, ByVal encrypted As Boolean, ByVal sourceFileID As Integer, ByVal destFolderId As Integer, ByVal destFileName As String, ByVal userState As Object)
            If (Me.CopyFileAjaxOperationCompleted Is Nothing) Then
                Me.CopyFileAjaxOperationCompleted = AddressOf Me.OnCopyFileAjaxOperationCompleted
            End If
            ' The ten values must line up by position with CopyFileAjax's ten parameters, because
            ' InvokeAsync takes the message layout from that blocking method. The array is typed
            ' Object, so the compiler cannot catch a value placed in the wrong slot.
            Me.InvokeAsync("CopyFileAjax", New Object() {portalid, userId, username, password, moduleId, webPageCall, encrypted, sourceFileID, destFolderId, destFileName}, Me.CopyFileAjaxOperationCompleted, userState)
        End Sub
        
        Private Sub OnCopyFileAjaxOperationCompleted(ByVal arg As Object)
            If (Not (Me.CopyFileAjaxCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event args receive the whole Results array; the returned string is at index
                ' 0.
                RaiseEvent CopyFileAjaxCompleted(Me, New CopyFileAjaxCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/CopyFile", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Function CopyFile(ByVal sourceFileID As Integer, ByVal destFolderId As Integer, ByVal destFileName As String) As String
            ' Same pairing rule: the order sourceFileID, destFolderId, destFileName must match the
            ' signature above.
            Dim results() As Object = Me.Invoke("CopyFile", New Object() {sourceFileID, destFolderId, destFileName})
            ' CType from Object to String returns Nothing for Nothing, so callers must allow for a
            ' Nothing result as well as an empty string. A non-Nothing string passes through
            ' unchanged.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub CopyFileAsync(ByVal sourceFileID As Integer, ByVal destFolderId As Integer, ByVal destFileName As String)
            Me.CopyFileAsync(sourceFileID, destFolderId, destFileName, Nothing)
        End Sub
        
        Public Overloads Sub CopyFileAsync(ByVal sourceFileID As Integer, ByVal destFolderId As Integer, ByVal destFileName As String, ByVal userState As Object)
            If (Me.CopyFileOperationCompleted Is Nothing) Then
                Me.CopyFileOperationCompleted = AddressOf Me.OnCopyFileOperationCompleted
            End If
            ' The three values follow CopyFile's parameter order. Since sourceFileID and
            ' destFolderId are both Integer and the array is typed Object, swapping them still
            ' compiles, and the service would receive each id under the other's element name.
            Me.InvokeAsync("CopyFile", New Object() {sourceFileID, destFolderId, destFileName}, Me.CopyFileOperationCompleted, userState)
        End Sub
        
        Private Sub OnCopyFileOperationCompleted(ByVal arg As Object)
            If (Not (Me.CopyFileCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The copy result is not read here. It stays inside Results at index 0 until a
                ' handler reads it from CopyFileCompletedEventArgs, and on a failed call Error is
                ' what the handler should look at.
                RaiseEvent CopyFileCompleted(Me, New CopyFileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/DefaultProtectedFoldersAjax", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Function DefaultProtectedFoldersAjax(ByVal portalid As Integer, ByVal userId As Integer, ByVal username As String, ByVal password As String, ByVal moduleId As Integer, ByVal webPageCall As Boolean, ByVal encrypted As Boolean, ByVal folderId As Integer) As Boolean
            ' The boxed result is converted with CType. A missing or mistyped return element
            ' surfaces as an exception here rather than as False.
            Dim results() As Object = Me.Invoke("DefaultProtectedFoldersAjax", New Object() {portalid, userId, username, password, moduleId, webPageCall, encrypted, folderId})
            ' This CType compiles to a run-time conversion from Object to Boolean. A Boolean
            ' produced by the serializer passes through unchanged.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub DefaultProtectedFoldersAjaxAsync(ByVal portalid As Integer, ByVal userId As Integer, ByVal username As String, ByVal password As String, ByVal moduleId As Integer, ByVal webPageCall As Boolean, ByVal encrypted As Boolean, ByVal folderId As Integer)
            Me.DefaultProtectedFoldersAjaxAsync(portalid, userId, username, password, moduleId, webPageCall, encrypted, folderId, Nothing)
        End Sub
        
        Public Overloads Sub DefaultProtectedFoldersAjaxAsync(ByVal portalid As Integer, ByVal userId As Integer, ByVal username As String, ByVal password As String, ByVal moduleId As Integer, ByVal webPageCall As Boolean, ByVal encrypted As Boolean, ByVal folderId As Integer, ByVal userState As Object)
            If (Me.DefaultProtectedFoldersAjaxOperationCompleted Is Nothing) Then
                Me.DefaultProtectedFoldersAjaxOperationCompleted = AddressOf Me.OnDefaultProtectedFoldersAjaxOperationCompleted
            End If
            ' folderId is the last of eight positional values. The Boolean answer does not come
            ' back from this Sub; it arrives later inside
            ' DefaultProtectedFoldersAjaxCompletedEventArgs, on the context captured when this
            ' call was made.
            Me.InvokeAsync("DefaultProtectedFoldersAjax", New Object() {portalid, userId, username, password, moduleId, webPageCall, encrypted, folderId}, Me.DefaultProtectedFoldersAjaxOperationCompleted, userState)
        End Sub
        
        Private Sub OnDefaultProtectedFoldersAjaxOperationCompleted(ByVal arg As Object)
            If (Not (Me.DefaultProtectedFoldersAjaxCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' RaiseEvent calls each attached handler in turn on the current thread. An
                ' exception thrown by one handler propagates out of this callback and stops the
                ' handlers after it from running, so handlers should not let exceptions escape if
                ' several are attached.
                RaiseEvent DefaultProtectedFoldersAjaxCompleted(Me, New DefaultProtectedFoldersAjaxCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/DefaultProtectedFolders", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Function DefaultProtectedFolders(ByVal folderId As Integer) As Boolean
            ' Blocking call; the Boolean comes back as results(0).
            Dim results() As Object = Me.Invoke("DefaultProtectedFolders", New Object() {folderId})
            ' VB converts an Object of Nothing to Boolean as False. If results(0) were Nothing,
            ' this line would return False without raising an error, and a caller could not tell
            ' that apart from a real False answer.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub DefaultProtectedFoldersAsync(ByVal folderId As Integer)
            Me.DefaultProtectedFoldersAsync(folderId, Nothing)
        End Sub
        
        Public Overloads Sub DefaultProtectedFoldersAsync(ByVal folderId As Integer, ByVal userState As Object)
            If (Me.DefaultProtectedFoldersOperationCompleted Is Nothing) Then
                Me.DefaultProtectedFoldersOperationCompleted = AddressOf Me.OnDefaultProtectedFoldersOperationCompleted
            End If
            ' The single Integer still goes into an Object array, because InvokeAsync takes its
            ' arguments as one array in parameter order. The Integer is boxed when the array is
            ' built, so the value sent is fixed at this moment.
            Me.InvokeAsync("DefaultProtectedFolders", New Object() {folderId}, Me.DefaultProtectedFoldersOperationCompleted, userState)
        End Sub
        
        Private Sub OnDefaultProtectedFoldersOperationCompleted(ByVal arg As Object)
            If (Not (Me.DefaultProtectedFoldersCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Cancelled comes straight from the base args and reflects a CancelAsync made with
                ' this call's userState. Error and Cancelled are passed on side by side and are
                ' not combined here, so handlers decide themselves which to check first.
                RaiseEvent DefaultProtectedFoldersCompleted(Me, New DefaultProtectedFoldersCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/DeleteFilesAjax", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Function DeleteFilesAjax(ByVal portalid As Integer, ByVal userId As Integer, ByVal username As String, ByVal password As String, ByVal moduleId As Integer, ByVal webPageCall As Boolean, ByVal encrypted As Boolean, ByVal files() As Integer) As String
            ' files goes in as a single element of the argument array, so the whole Integer array
            ' is serialized as one parameter.
            Dim results() As Object = Me.Invoke("DeleteFilesAjax", New Object() {portalid, userId, username, password, moduleId, webPageCall, encrypted, files})
            ' The service answers with one string for the whole array of ids. This method returns
            ' that string as received and does not parse it.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub DeleteFilesAjaxAsync(ByVal portalid As Integer, ByVal userId As Integer, ByVal username As String, ByVal password As String, ByVal moduleId As Integer, ByVal webPageCall As Boolean, ByVal encrypted As Boolean, ByVal files() As Integer)
            Me.DeleteFilesAjaxAsync(portalid, userId, username, password, moduleId, webPageCall, encrypted, files, Nothing)
        End Sub
        
        Public Overloads Sub DeleteFilesAjaxAsync(ByVal portalid As Integer, ByVal userId As Integer, ByVal username As String, ByVal password As String, ByVal moduleId As Integer, ByVal webPageCall As Boolean, ByVal encrypted As Boolean, ByVal files() As Integer, ByVal userState As Object)
            If (Me.DeleteFilesAjaxOperationCompleted Is Nothing) Then
                Me.DeleteFilesAjaxOperationCompleted = AddressOf Me.OnDeleteFilesAjaxOperationCompleted
            End If
            ' The files array is held by reference inside the argument array until the request is
            ' written. Changing its elements after this call returns, but before the request goes
            ' out, can change which ids are sent.
            Me.InvokeAsync("DeleteFilesAjax", New Object() {portalid, userId, username, password, moduleId, webPageCall, encrypted, files}, Me.DeleteFilesAjaxOperationCompleted, userState)
        End Sub
        
        Private Sub OnDeleteFilesAjaxOperationCompleted(ByVal arg As Object)
            If (Not (Me.DeleteFilesAjaxCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' UserState is the object given to the Async overload, handed back unchanged so
                ' that a handler can match this completion to its request. With the short overload
                ' it is Nothing, and several such calls look the same to the handler.
                RaiseEvent DeleteFilesAjaxCompleted(Me, New DeleteFilesAjaxCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/DeleteFiles", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Function DeleteFiles(ByVal files() As Integer) As String
            ' files is wrapped in New Object() so the array counts as one argument, not as the
            ' argument list itself.
            Dim results() As Object = Me.Invoke("DeleteFiles", New Object() {files})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub DeleteFilesAsync(ByVal files() As Integer)
            Me.DeleteFilesAsync(files, Nothing)
        End Sub
        
        Public Overloads Sub DeleteFilesAsync(ByVal files() As Integer, ByVal userState As Object)
            If (Me.DeleteFilesOperationCompleted Is Nothing) Then
                Me.DeleteFilesOperationCompleted = AddressOf Me.OnDeleteFilesOperationCompleted
            End If
            ' The same wrapping applies on the async path; removing it would change how many
            ' arguments InvokeAsync sees.
            Me.InvokeAsync("DeleteFiles", New Object() {files}, Me.DeleteFilesOperationCompleted, userState)
        End Sub
        
        Private Sub OnDeleteFilesOperationCompleted(ByVal arg As Object)
            If (Not (Me.DeleteFilesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DeleteFilesCompleted(Me, New DeleteFilesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The return type is marked base64Binary, so the whole file comes back as one Byte array
        ''' held in memory. The text on the wire is about 4/3 of the file's size; for example, a
        ''' 3,000,000-byte file arrives as about 4,000,000 characters.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/DownloadFileAjax", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Function DownloadFileAjax(ByVal portalid As Integer, ByVal userId As Integer, ByVal username As String, ByVal password As String, ByVal moduleId As Integer, ByVal webPageCall As Boolean, ByVal encrypted As Boolean, ByVal fileId As Integer) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            ' fileId is the eighth value, after the seven context values that every Ajax form
            ' sends first. It is the only argument that names the file, so placing it elsewhere in
            ' the array would send it under another parameter's element name.
            Dim results() As Object = Me.Invoke("DownloadFileAjax", New Object() {portalid, userId, username, password, moduleId, webPageCall, encrypted, fileId})
            ' CType passes Nothing through unchanged, so callers should expect Nothing as well as
            ' an array.
            Return CType(results(0),Byte())
        End Function
        
        Public Overloads Sub DownloadFileAjaxAsync(ByVal portalid As Integer, ByVal userId As Integer, ByVal username As String, ByVal password As String, ByVal moduleId As Integer, ByVal webPageCall As Boolean, ByVal encrypted As Boolean, ByVal fileId As Integer)
            Me.DownloadFileAjaxAsync(portalid, userId, username, password, moduleId, webPageCall, encrypted, fileId, Nothing)
        End Sub
        
        Public Overloads Sub DownloadFileAjaxAsync(ByVal portalid As Integer, ByVal userId As Integer, ByVal username As String, ByVal password As String, ByVal moduleId As Integer, ByVal webPageCall As Boolean, ByVal encrypted As Boolean, ByVal fileId As Integer, ByVal userState As Object)
            If (Me.DownloadFileAjaxOperationCompleted Is Nothing) Then
                Me.DownloadFileAjaxOperationCompleted = AddressOf Me.OnDownloadFileAjaxOperationCompleted
            End If
            ' The downloaded bytes arrive in DownloadFileAjaxCompletedEventArgs. The whole array
            ' is built in memory from the response before the Completed event is raised, exactly
            ' as in the blocking form; the Async form only moves the wait off the calling thread.
            Me.InvokeAsync("DownloadFileAjax", New Object() {portalid, userId, username, password, moduleId, webPageCall, encrypted, fileId}, Me.DownloadFileAjaxOperationCompleted, userState)
        End Sub
        
        Private Sub OnDownloadFileAjaxOperationCompleted(ByVal arg As Object)
            If (Not (Me.DownloadFileAjaxCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DownloadFileAjaxCompleted(Me, New DownloadFileAjaxCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/DownloadFile", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Function DownloadFile(ByVal fileId As Integer) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            ' As with the Ajax form, the entire file is read into memory before this returns.
            Dim results() As Object = Me.Invoke("DownloadFile", New Object() {fileId})
            Return CType(results(0),Byte())
        End Function
        
        Public Overloads Sub DownloadFileAsync(ByVal fileId As Integer)
            Me.DownloadFileAsync(fileId, Nothing)
        End Sub
        
        Public Overloads Sub DownloadFileAsync(ByVal fileId As Integer, ByVal userState As Object)
            If (Me.DownloadFileOperationCompleted Is Nothing) Then
                Me.DownloadFileOperationCompleted = AddressOf Me.OnDownloadFileOperationCompleted
            End If
            ' Only fileId goes into the body. The header value is added from
            ' IWebAuthendicationHeaderValue when the request is built, as it is for every method
            ' here except AddFolderAjax.
            Me.InvokeAsync("DownloadFile", New Object() {fileId}, Me.DownloadFileOperationCompleted, userState)
        End Sub
        
        Private Sub OnDownloadFileOperationCompleted(ByVal arg As Object)
            If (Not (Me.DownloadFileCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The args object keeps a reference to the downloaded array for as long as a
                ' handler holds on to it, so a handler that stores the args keeps the whole file
                ' in memory too.
                RaiseEvent DownloadFileCompleted(Me, New DownloadFileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/GetFilesByFolderAjax", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Function GetFilesByFolderAjax(ByVal portalid As Integer, ByVal userId As Integer, ByVal username As String, ByVal password As String, ByVal moduleId As Integer, ByVal webPageCall As Boolean, ByVal encrypted As Boolean, ByVal folderId As Integer) As IWebFileInfo()
            ' CType returns Nothing when results(0) is Nothing, so a caller that loops over the
            ' result should check for Nothing first.
            Dim results() As Object = Me.Invoke("GetFilesByFolderAjax", New Object() {portalid, userId, username, password, moduleId, webPageCall, encrypted, folderId})
            Return CType(results(0),IWebFileInfo())
        End Function
        
        Public Overloads Sub GetFilesByFolderAjaxAsync(ByVal portalid As Integer, ByVal userId As Integer, ByVal username As String, ByVal password As String, ByVal moduleId As Integer, ByVal webPageCall As Boolean, ByVal encrypted As Boolean, ByVal folderId As Integer)
            Me.GetFilesByFolderAjaxAsync(portalid, userId, username, password, moduleId, webPageCall, encrypted, folderId, Nothing)
        End Sub
        
        Public Overloads Sub GetFilesByFolderAjaxAsync(ByVal portalid As Integer, ByVal userId As Integer, ByVal username As String, ByVal password As String, ByVal moduleId As Integer, ByVal webPageCall As Boolean, ByVal encrypted As Boolean, ByVal folderId As Integer, ByVal userState As Object)
            If (Me.GetFilesByFolderAjaxOperationCompleted Is Nothing) Then
                Me.GetFilesByFolderAjaxOperationCompleted = AddressOf Me.OnGetFilesByFolderAjaxOperationCompleted
            End If
            ' folderId is the eighth value. The IWebFileInfo array, or Nothing, comes back only
            ' through GetFilesByFolderAjaxCompletedEventArgs, after the response has been read
            ' completely.
            Me.InvokeAsync("GetFilesByFolderAjax", New Object() {portalid, userId, username, password, moduleId, webPageCall, encrypted, folderId}, Me.GetFilesByFolderAjaxOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetFilesByFolderAjaxOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetFilesByFolderAjaxCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetFilesByFolderAjaxCompleted(Me, New GetFilesByFolderAjaxCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/GetFilesByFolder", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Function GetFilesByFolder(ByVal folderId As Integer) As IWebFileInfo()
            ' Same cast as the Ajax form; an absent element gives Nothing rather than an empty
            ' array.
            Dim results() As Object = Me.Invoke("GetFilesByFolder", New Object() {folderId})
            Return CType(results(0),IWebFileInfo())
        End Function
        
        Public Overloads Sub GetFilesByFolderAsync(ByVal folderId As Integer)
            Me.GetFilesByFolderAsync(folderId, Nothing)
        End Sub
        
        Public Overloads Sub GetFilesByFolderAsync(ByVal folderId As Integer, ByVal userState As Object)
            If (Me.GetFilesByFolderOperationCompleted Is Nothing) Then
                Me.GetFilesByFolderOperationCompleted = AddressOf Me.OnGetFilesByFolderOperationCompleted
            End If
            ' Same flow as the Ajax form, but with folderId alone in the body; identity comes only
            ' from the header value set on this instance.
            Me.InvokeAsync("GetFilesByFolder", New Object() {folderId}, Me.GetFilesByFolderOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetFilesByFolderOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetFilesByFolderCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetFilesByFolderCompleted(Me, New GetFilesByFolderCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/GetFileByIdAjax", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Function GetFileByIdAjax(ByVal portalid As Integer, ByVal userId As Integer, ByVal username As String, ByVal password As String, ByVal moduleId As Integer, ByVal webPageCall As Boolean, ByVal encrypted As Boolean, ByVal fileId As Integer) As IWebFileInfo
            ' A single IWebFileInfo, or Nothing when results(0) is Nothing.
            Dim results() As Object = Me.Invoke("GetFileByIdAjax", New Object() {portalid, userId, username, password, moduleId, webPageCall, encrypted, fileId})
            Return CType(results(0),IWebFileInfo)
        End Function
        
        Public Overloads Sub GetFileByIdAjaxAsync(ByVal portalid As Integer, ByVal userId As Integer, ByVal username As String, ByVal password As String, ByVal moduleId As Integer, ByVal webPageCall As Boolean, ByVal encrypted As Boolean, ByVal fileId As Integer)
            Me.GetFileByIdAjaxAsync(portalid, userId, username, password, moduleId, webPageCall, encrypted, fileId, Nothing)
        End Sub
        
        Public Overloads Sub GetFileByIdAjaxAsync(ByVal portalid As Integer, ByVal userId As Integer, ByVal username As String, ByVal password As String, ByVal moduleId As Integer, ByVal webPageCall As Boolean, ByVal encrypted As Boolean, ByVal fileId As Integer, ByVal userState As Object)
            If (Me.GetFileByIdAjaxOperationCompleted Is Nothing) Then
                Me.GetFileByIdAjaxOperationCompleted = AddressOf Me.OnGetFileByIdAjaxOperationCompleted
            End If
            Me.InvokeAsync("GetFileByIdAjax", New Object() {portalid, userId, username, password, moduleId, webPageCall, encrypted, fileId}, Me.GetFileByIdAjaxOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetFileByIdAjaxOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetFileByIdAjaxCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetFileByIdAjaxCompleted(Me, New GetFileByIdAjaxCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/GetFileById", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Function GetFileById(ByVal fileId As Integer) As IWebFileInfo
            ' Invoke runs on the calling thread for the whole round trip. Calling a blocking
            ' method such as this one from a UI thread freezes that thread until the response
            ' arrives or Timeout elapses, which the Async overloads avoid.
            Dim results() As Object = Me.Invoke("GetFileById", New Object() {fileId})
            ' If the serializer builds a type derived from IWebFileInfo for this element, the
            ' object comes back as that type through this IWebFileInfo reference; CType does not
            ' convert or copy it. A Nothing result stays Nothing.
            Return CType(results(0),IWebFileInfo)
        End Function
        
        Public Overloads Sub GetFileByIdAsync(ByVal fileId As Integer)
            Me.GetFileByIdAsync(fileId, Nothing)
        End Sub
        
        Public Overloads Sub GetFileByIdAsync(ByVal fileId As Integer, ByVal userState As Object)
            If (Me.GetFileByIdOperationCompleted Is Nothing) Then
                Me.GetFileByIdOperationCompleted = AddressOf Me.OnGetFileByIdOperationCompleted
            End If
            ' The single IWebFileInfo, or Nothing, arrives in GetFileByIdCompletedEventArgs; this
            ' Sub returns as soon as the call has been started.
            Me.InvokeAsync("GetFileById", New Object() {fileId}, Me.GetFileByIdOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetFileByIdOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetFileByIdCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetFileByIdCompleted(Me, New GetFileByIdCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/GetFoldersByParentAjax", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Function GetFoldersByParentAjax(ByVal portalid As Integer, ByVal userId As Integer, ByVal username As String, ByVal password As String, ByVal moduleId As Integer, ByVal webPageCall As Boolean, ByVal encrypted As Boolean, ByVal parentFolderId As Integer) As IWebFolderInfo()
            ' The array type must match what the serializer builds for the response element, or
            ' the cast throws InvalidCastException.
            Dim results() As Object = Me.Invoke("GetFoldersByParentAjax", New Object() {portalid, userId, username, password, moduleId, webPageCall, encrypted, parentFolderId})
            Return CType(results(0),IWebFolderInfo())
        End Function
        
        Public Overloads Sub GetFoldersByParentAjaxAsync(ByVal portalid As Integer, ByVal userId As Integer, ByVal username As String, ByVal password As String, ByVal moduleId As Integer, ByVal webPageCall As Boolean, ByVal encrypted As Boolean, ByVal parentFolderId As Integer)
            Me.GetFoldersByParentAjaxAsync(portalid, userId, username, password, moduleId, webPageCall, encrypted, parentFolderId, Nothing)
        End Sub
        
        Public Overloads Sub GetFoldersByParentAjaxAsync(ByVal portalid As Integer, ByVal userId As Integer, ByVal username As String, ByVal password As String, ByVal moduleId As Integer, ByVal webPageCall As Boolean, ByVal encrypted As Boolean, ByVal parentFolderId As Integer, ByVal userState As Object)
            If (Me.GetFoldersByParentAjaxOperationCompleted Is Nothing) Then
                Me.GetFoldersByParentAjaxOperationCompleted = AddressOf Me.OnGetFoldersByParentAjaxOperationCompleted
            End If
            ' parentFolderId is the eighth value. The folder list comes back later in
            ' GetFoldersByParentAjaxCompletedEventArgs as an IWebFolderInfo array or Nothing.
            Me.InvokeAsync("GetFoldersByParentAjax", New Object() {portalid, userId, username, password, moduleId, webPageCall, encrypted, parentFolderId}, Me.GetFoldersByParentAjaxOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetFoldersByParentAjaxOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetFoldersByParentAjaxCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetFoldersByParentAjaxCompleted(Me, New GetFoldersByParentAjaxCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/GetFoldersByParent", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Function GetFoldersByParent(ByVal parentFolderId As Integer) As IWebFolderInfo()
            ' Invoke is a Protected member inherited from SoapHttpClientProtocol, so only methods
            ' of this class can start a request this way. Only parentFolderId is sent, and callers
            ' should test the result for Nothing before iterating.
            Dim results() As Object = Me.Invoke("GetFoldersByParent", New Object() {parentFolderId})
            Return CType(results(0),IWebFolderInfo())
        End Function
        
        Public Overloads Sub GetFoldersByParentAsync(ByVal parentFolderId As Integer)
            Me.GetFoldersByParentAsync(parentFolderId, Nothing)
        End Sub
        
        Public Overloads Sub GetFoldersByParentAsync(ByVal parentFolderId As Integer, ByVal userState As Object)
            If (Me.GetFoldersByParentOperationCompleted Is Nothing) Then
                Me.GetFoldersByParentOperationCompleted = AddressOf Me.OnGetFoldersByParentOperationCompleted
            End If
            ' Same pattern with parentFolderId alone. The callback is created on first use and
            ' reused for every later GetFoldersByParentAsync call on this instance.
            Me.InvokeAsync("GetFoldersByParent", New Object() {parentFolderId}, Me.GetFoldersByParentOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetFoldersByParentOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetFoldersByParentCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetFoldersByParentCompleted(Me, New GetFoldersByParentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/GetFolderByIdAjax", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Function GetFolderByIdAjax(ByVal portalid As Integer, ByVal userId As Integer, ByVal username As String, ByVal password As String, ByVal moduleId As Integer, ByVal webPageCall As Boolean, ByVal encrypted As Boolean, ByVal folderId As Integer) As IWebFolderInfo
            ' folderId is the last of eight positional values. The seven before it repeat the
            ' portal, user, module and flag context that every Ajax form sends ahead of its own
            ' arguments.
            Dim results() As Object = Me.Invoke("GetFolderByIdAjax", New Object() {portalid, userId, username, password, moduleId, webPageCall, encrypted, folderId})
            Return CType(results(0),IWebFolderInfo)
        End Function
        
        Public Overloads Sub GetFolderByIdAjaxAsync(ByVal portalid As Integer, ByVal userId As Integer, ByVal username As String, ByVal password As String, ByVal moduleId As Integer, ByVal webPageCall As Boolean, ByVal encrypted As Boolean, ByVal folderId As Integer)
            Me.GetFolderByIdAjaxAsync(portalid, userId, username, password, moduleId, webPageCall, encrypted, folderId, Nothing)
        End Sub
        
        Public Overloads Sub GetFolderByIdAjaxAsync(ByVal portalid As Integer, ByVal userId As Integer, ByVal username As String, ByVal password As String, ByVal moduleId As Integer, ByVal webPageCall As Boolean, ByVal encrypted As Boolean, ByVal folderId As Integer, ByVal userState As Object)
            If (Me.GetFolderByIdAjaxOperationCompleted Is Nothing) Then
                Me.GetFolderByIdAjaxOperationCompleted = AddressOf Me.OnGetFolderByIdAjaxOperationCompleted
            End If
            ' The result, a single IWebFolderInfo or Nothing, reaches handlers only through
            ' GetFolderByIdAjaxCompletedEventArgs.
            Me.InvokeAsync("GetFolderByIdAjax", New Object() {portalid, userId, username, password, moduleId, webPageCall, encrypted, folderId}, Me.GetFolderByIdAjaxOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetFolderByIdAjaxOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetFolderByIdAjaxCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetFolderByIdAjaxCompleted(Me, New GetFolderByIdAjaxCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/GetFolderById", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Function GetFolderById(ByVal folderId As Integer) As IWebFolderInfo
            ' A single folder record, or Nothing when results(0) is Nothing.
            Dim results() As Object = Me.Invoke("GetFolderById", New Object() {folderId})
            Return CType(results(0),IWebFolderInfo)
        End Function
        
        Public Overloads Sub GetFolderByIdAsync(ByVal folderId As Integer)
            Me.GetFolderByIdAsync(folderId, Nothing)
        End Sub
        
        Public Overloads Sub GetFolderByIdAsync(ByVal folderId As Integer, ByVal userState As Object)
            If (Me.GetFolderByIdOperationCompleted Is Nothing) Then
                Me.GetFolderByIdOperationCompleted = AddressOf Me.OnGetFolderByIdOperationCompleted
            End If
            ' The result, an IWebFolderInfo or Nothing, arrives in
            ' GetFolderByIdCompletedEventArgs; nothing is returned from this Sub itself.
            Me.InvokeAsync("GetFolderById", New Object() {folderId}, Me.GetFolderByIdOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetFolderByIdOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetFolderByIdCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetFolderByIdCompleted(Me, New GetFolderByIdCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/GetMaxRequestLengthAjax", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Function GetMaxRequestLengthAjax(ByVal portalid As Integer, ByVal userId As Integer, ByVal username As String, ByVal password As String, ByVal moduleId As Integer, ByVal webPageCall As Boolean, ByVal encrypted As Boolean) As Long
            ' The result is Long, so the cast fails if the response carries another numeric type.
            Dim results() As Object = Me.Invoke("GetMaxRequestLengthAjax", New Object() {portalid, userId, username, password, moduleId, webPageCall, encrypted})
            Return CType(results(0),Long)
        End Function
        
        Public Overloads Sub GetMaxRequestLengthAjaxAsync(ByVal portalid As Integer, ByVal userId As Integer, ByVal username As String, ByVal password As String, ByVal moduleId As Integer, ByVal webPageCall As Boolean, ByVal encrypted As Boolean)
            Me.GetMaxRequestLengthAjaxAsync(portalid, userId, username, password, moduleId, webPageCall, encrypted, Nothing)
        End Sub
        
        Public Overloads Sub GetMaxRequestLengthAjaxAsync(ByVal portalid As Integer, ByVal userId As Integer, ByVal username As String, ByVal password As String, ByVal moduleId As Integer, ByVal webPageCall As Boolean, ByVal encrypted As Boolean, ByVal userState As Object)
            If (Me.GetMaxRequestLengthAjaxOperationCompleted Is Nothing) Then
                Me.GetMaxRequestLengthAjaxOperationCompleted = AddressOf Me.OnGetMaxRequestLengthAjaxOperationCompleted
            End If
            ' Seven values, the full Ajax context and nothing else. The Long result comes back
            ' only through GetMaxRequestLengthAjaxCompletedEventArgs.
            Me.InvokeAsync("GetMaxRequestLengthAjax", New Object() {portalid, userId, username, password, moduleId, webPageCall, encrypted}, Me.GetMaxRequestLengthAjaxOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetMaxRequestLengthAjaxOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetMaxRequestLengthAjaxCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetMaxRequestLengthAjaxCompleted(Me, New GetMaxRequestLengthAjaxCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/GetMaxRequestLength", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Function GetMaxRequestLength() As Long
            ' New Object(-1) {} has upper bound -1, which makes an empty argument array. Invoke
            ' still needs an array, even for an operation without parameters.
            Dim results() As Object = Me.Invoke("GetMaxRequestLength", New Object(-1) {})
            ' VB converts an Object of Nothing to Long as 0. A Nothing in results(0) therefore
            ' reads as 0 here rather than raising an error, and a caller cannot tell it apart from
            ' a real 0.
            Return CType(results(0),Long)
        End Function
        
        Public Overloads Sub GetMaxRequestLengthAsync()
            Me.GetMaxRequestLengthAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetMaxRequestLengthAsync(ByVal userState As Object)
            If (Me.GetMaxRequestLengthOperationCompleted Is Nothing) Then
                Me.GetMaxRequestLengthOperationCompleted = AddressOf Me.OnGetMaxRequestLengthOperationCompleted
            End If
            ' Same empty argument array; passing Nothing instead of an empty array is not what
            ' Invoke is given here.
            Me.InvokeAsync("GetMaxRequestLength", New Object(-1) {}, Me.GetMaxRequestLengthOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetMaxRequestLengthOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetMaxRequestLengthCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' As with every operation that returns a value, the Long is carried inside Results
                ' and is read by the handler from the args object, not from this method.
                RaiseEvent GetMaxRequestLengthCompleted(Me, New GetMaxRequestLengthCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/GetPortalRootFoldersAjax", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Function GetPortalRootFoldersAjax(ByVal portalid As Integer, ByVal userId As Integer, ByVal username As String, ByVal password As String, ByVal moduleId As Integer, ByVal webPageCall As Boolean, ByVal encrypted As Boolean) As IWebFolderInfo()
            ' Only the seven context values are sent. The root folder list comes back as an
            ' IWebFolderInfo array or Nothing.
            Dim results() As Object = Me.Invoke("GetPortalRootFoldersAjax", New Object() {portalid, userId, username, password, moduleId, webPageCall, encrypted})
            Return CType(results(0),IWebFolderInfo())
        End Function
        
        Public Overloads Sub GetPortalRootFoldersAjaxAsync(ByVal portalid As Integer, ByVal userId As Integer, ByVal username As String, ByVal password As String, ByVal moduleId As Integer, ByVal webPageCall As Boolean, ByVal encrypted As Boolean)
            Me.GetPortalRootFoldersAjaxAsync(portalid, userId, username, password, moduleId, webPageCall, encrypted, Nothing)
        End Sub
        
        Public Overloads Sub GetPortalRootFoldersAjaxAsync(ByVal portalid As Integer, ByVal userId As Integer, ByVal username As String, ByVal password As String, ByVal moduleId As Integer, ByVal webPageCall As Boolean, ByVal encrypted As Boolean, ByVal userState As Object)
            If (Me.GetPortalRootFoldersAjaxOperationCompleted Is Nothing) Then
                Me.GetPortalRootFoldersAjaxOperationCompleted = AddressOf Me.OnGetPortalRootFoldersAjaxOperationCompleted
            End If
            Me.InvokeAsync("GetPortalRootFoldersAjax", New Object() {portalid, userId, username, password, moduleId, webPageCall, encrypted}, Me.GetPortalRootFoldersAjaxOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetPortalRootFoldersAjaxOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetPortalRootFoldersAjaxCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetPortalRootFoldersAjaxCompleted(Me, New GetPortalRootFoldersAjaxCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/GetPortalRootFolders", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Function GetPortalRootFolders() As IWebFolderInfo()
            ' No arguments are sent; the folder list depends only on the header and the server.
            Dim results() As Object = Me.Invoke("GetPortalRootFolders", New Object(-1) {})
            Return CType(results(0),IWebFolderInfo())
        End Function
        
        Public Overloads Sub GetPortalRootFoldersAsync()
            Me.GetPortalRootFoldersAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetPortalRootFoldersAsync(ByVal userState As Object)
            If (Me.GetPortalRootFoldersOperationCompleted Is Nothing) Then
                Me.GetPortalRootFoldersOperationCompleted = AddressOf Me.OnGetPortalRootFoldersOperationCompleted
            End If
            ' The argument array is empty, as in the blocking form, and the list arrives in
            ' GetPortalRootFoldersCompletedEventArgs. With no arguments, only userState tells two
            ' pending calls apart in the handler.
            Me.InvokeAsync("GetPortalRootFolders", New Object(-1) {}, Me.GetPortalRootFoldersOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetPortalRootFoldersOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetPortalRootFoldersCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetPortalRootFoldersCompleted(Me, New GetPortalRootFoldersCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/GetPortalSpaceUsedAjax", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Function GetPortalSpaceUsedAjax(ByVal portalid As Integer, ByVal userId As Integer, ByVal username As String, ByVal password As String, ByVal moduleId As Integer, ByVal webPageCall As Boolean, ByVal encrypted As Boolean, ByVal showQuota As Boolean) As String
            ' showQuota is sent as a body parameter. The result is plain text returned as given.
            Dim results() As Object = Me.Invoke("GetPortalSpaceUsedAjax", New Object() {portalid, userId, username, password, moduleId, webPageCall, encrypted, showQuota})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetPortalSpaceUsedAjaxAsync(ByVal portalid As Integer, ByVal userId As Integer, ByVal username As String, ByVal password As String, ByVal moduleId As Integer, ByVal webPageCall As Boolean, ByVal encrypted As Boolean, ByVal showQuota As Boolean)
            Me.GetPortalSpaceUsedAjaxAsync(portalid, userId, username, password, moduleId, webPageCall, encrypted, showQuota, Nothing)
        End Sub
        
        Public Overloads Sub GetPortalSpaceUsedAjaxAsync(ByVal portalid As Integer, ByVal userId As Integer, ByVal username As String, ByVal password As String, ByVal moduleId As Integer, ByVal webPageCall As Boolean, ByVal encrypted As Boolean, ByVal showQuota As Boolean, ByVal userState As Object)
            If (Me.GetPortalSpaceUsedAjaxOperationCompleted Is Nothing) Then
                Me.GetPortalSpaceUsedAjaxOperationCompleted = AddressOf Me.OnGetPortalSpaceUsedAjaxOperationCompleted
            End If
            ' showQuota is the eighth value. The resulting string reaches handlers through
            ' GetPortalSpaceUsedAjaxCompletedEventArgs and is passed on as received.
            Me.InvokeAsync("GetPortalSpaceUsedAjax", New Object() {portalid, userId, username, password, moduleId, webPageCall, encrypted, showQuota}, Me.GetPortalSpaceUsedAjaxOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetPortalSpaceUsedAjaxOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetPortalSpaceUsedAjaxCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetPortalSpaceUsedAjaxCompleted(Me, New GetPortalSpaceUsedAjaxCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/GetPortalSpaceUsed", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Function GetPortalSpaceUsed(ByVal showQuota As Boolean) As String
            ' showQuota is the only body value. This method returns the string exactly as
            ' received, so whatever showQuota changes in the answer is decided by the service.
            Dim results() As Object = Me.Invoke("GetPortalSpaceUsed", New Object() {showQuota})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetPortalSpaceUsedAsync(ByVal showQuota As Boolean)
            Me.GetPortalSpaceUsedAsync(showQuota, Nothing)
        End Sub
        
        Public Overloads Sub GetPortalSpaceUsedAsync(ByVal showQuota As Boolean, ByVal userState As Object)
            If (Me.GetPortalSpaceUsedOperationCompleted Is Nothing) Then
                Me.GetPortalSpaceUsedOperationCompleted = AddressOf Me.OnGetPortalSpaceUsedOperationCompleted
            End If
            ' The Boolean is boxed into the argument array when the call starts, so its value for
            ' this request is fixed at that moment.
            Me.InvokeAsync("GetPortalSpaceUsed", New Object() {showQuota}, Me.GetPortalSpaceUsedOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetPortalSpaceUsedOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetPortalSpaceUsedCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetPortalSpaceUsedCompleted(Me, New GetPortalSpaceUsedCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' bytes is marked base64Binary, so the request body grows to about 4/3 of bytes.Length;
        ''' for example, 3,000,000 bytes become about 4,000,000 characters before the envelope is
        ''' added. The whole array is held in memory while the request is written.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/UploadFileAjax", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Function UploadFileAjax(ByVal portalid As Integer, ByVal userId As Integer, ByVal username As String, ByVal password As String, ByVal moduleId As Integer, ByVal webPageCall As Boolean, ByVal encrypted As Boolean, ByVal folderId As Integer, ByVal fileName As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal bytes() As Byte) As String
            ' Invoke waits up to Timeout, which defaults to 100,000 milliseconds. An upload whose
            ' request and reply together take longer than that fails with a WebException unless
            ' Timeout is raised before the call, which matters here because the body grows with
            ' the file.
            Dim results() As Object = Me.Invoke("UploadFileAjax", New Object() {portalid, userId, username, password, moduleId, webPageCall, encrypted, folderId, fileName, bytes})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub UploadFileAjaxAsync(ByVal portalid As Integer, ByVal userId As Integer, ByVal username As String, ByVal password As String, ByVal moduleId As Integer, ByVal webPageCall As Boolean, ByVal encrypted As Boolean, ByVal folderId As Integer, ByVal fileName As String, ByVal bytes() As Byte)
            Me.UploadFileAjaxAsync(portalid, userId, username, password, moduleId, webPageCall, encrypted, folderId, fileName, bytes, Nothing)
        End Sub
        
        Public Overloads Sub UploadFileAjaxAsync(ByVal portalid As Integer, ByVal userId As Integer, ByVal username As String, ByVal password As String, ByVal moduleId As Integer, ByVal webPageCall As Boolean, ByVal encrypted As Boolean, ByVal folderId As Integer, ByVal fileName As String, ByVal bytes() As Byte, ByVal userState As Object)
            If (Me.UploadFileAjaxOperationCompleted Is Nothing) Then
                Me.UploadFileAjaxOperationCompleted = AddressOf Me.OnUploadFileAjaxOperationCompleted
            End If
            ' bytes is held by reference until the request body is written. The caller should not
            ' reuse or change the buffer before UploadFileAjaxCompleted fires, or the service may
            ' receive the changed contents.
            Me.InvokeAsync("UploadFileAjax", New Object() {portalid, userId, username, password, moduleId, webPageCall, encrypted, folderId, fileName, bytes}, Me.UploadFileAjaxOperationCompleted, userState)
        End Sub
        
        Private Sub OnUploadFileAjaxOperationCompleted(ByVal arg As Object)
            If (Not (Me.UploadFileAjaxCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UploadFileAjaxCompleted(Me, New UploadFileAjaxCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/UploadFile", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Function UploadFile(ByVal folderId As Integer, ByVal fileName As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal bytes() As Byte) As String
            ' Same encoding rule as UploadFileAjax. The returned string is results(0).
            Dim results() As Object = Me.Invoke("UploadFile", New Object() {folderId, fileName, bytes})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub UploadFileAsync(ByVal folderId As Integer, ByVal fileName As String, ByVal bytes() As Byte)
            Me.UploadFileAsync(folderId, fileName, bytes, Nothing)
        End Sub
        
        Public Overloads Sub UploadFileAsync(ByVal folderId As Integer, ByVal fileName As String, ByVal bytes() As Byte, ByVal userState As Object)
            If (Me.UploadFileOperationCompleted Is Nothing) Then
                Me.UploadFileOperationCompleted = AddressOf Me.OnUploadFileOperationCompleted
            End If
            ' bytes stays referenced until the async call completes, so changing the array before
            ' then can change what is sent.
            Me.InvokeAsync("UploadFile", New Object() {folderId, fileName, bytes}, Me.UploadFileOperationCompleted, userState)
        End Sub
        
        Private Sub OnUploadFileOperationCompleted(ByVal arg As Object)
            If (Not (Me.UploadFileCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The string result stays at index 0 of Results. On a failed upload Error carries
                ' the fault or transport failure, and handlers should check it before reading the
                ' result.
                RaiseEvent UploadFileCompleted(Me, New UploadFileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The drop-off is identified by RsaID, AccountNo and WaybillNo, with Pieces as a count.
        ''' The outcome comes back as a StatusMessage rather than an exception, unless the call
        ''' itself fails.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/RsaAddDropOff", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Function RsaAddDropOff(ByVal RsaID As String, ByVal AccountNo As String, ByVal WaybillNo As String, ByVal Pieces As Integer) As StatusMessage
            ' Argument order follows the signature: RsaID, AccountNo, WaybillNo, Pieces.
            Dim results() As Object = Me.Invoke("RsaAddDropOff", New Object() {RsaID, AccountNo, WaybillNo, Pieces})
            ' The StatusMessage is built by the serializer from the response. A Nothing in
            ' results(0) is returned as Nothing, so callers should test for Nothing before reading
            ' the status.
            Return CType(results(0),StatusMessage)
        End Function
        
        Public Overloads Sub RsaAddDropOffAsync(ByVal RsaID As String, ByVal AccountNo As String, ByVal WaybillNo As String, ByVal Pieces As Integer)
            Me.RsaAddDropOffAsync(RsaID, AccountNo, WaybillNo, Pieces, Nothing)
        End Sub
        
        Public Overloads Sub RsaAddDropOffAsync(ByVal RsaID As String, ByVal AccountNo As String, ByVal WaybillNo As String, ByVal Pieces As Integer, ByVal userState As Object)
            If (Me.RsaAddDropOffOperationCompleted Is Nothing) Then
                Me.RsaAddDropOffOperationCompleted = AddressOf Me.OnRsaAddDropOffOperationCompleted
            End If
            ' Pieces is boxed into the argument array, so its value is fixed when the call starts.
            ' The three strings are immutable, so the request carries exactly the values passed to
            ' this overload.
            Me.InvokeAsync("RsaAddDropOff", New Object() {RsaID, AccountNo, WaybillNo, Pieces}, Me.RsaAddDropOffOperationCompleted, userState)
        End Sub
        
        Private Sub OnRsaAddDropOffOperationCompleted(ByVal arg As Object)
            If (Not (Me.RsaAddDropOffCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RsaAddDropOffCompleted(Me, New RsaAddDropOffCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/RsaDropOffCloseOutReport", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Function RsaDropOffCloseOutReport(ByVal RsaID As String, ByVal AccountNo As String) As HipReportData()
            ' Returns an array of HipReportData for the RsaID and AccountNo pair. CType passes
            ' Nothing through.
            Dim results() As Object = Me.Invoke("RsaDropOffCloseOutReport", New Object() {RsaID, AccountNo})
            Return CType(results(0),HipReportData())
        End Function
        
        Public Overloads Sub RsaDropOffCloseOutReportAsync(ByVal RsaID As String, ByVal AccountNo As String)
            Me.RsaDropOffCloseOutReportAsync(RsaID, AccountNo, Nothing)
        End Sub
        
        Public Overloads Sub RsaDropOffCloseOutReportAsync(ByVal RsaID As String, ByVal AccountNo As String, ByVal userState As Object)
            If (Me.RsaDropOffCloseOutReportOperationCompleted Is Nothing) Then
                Me.RsaDropOffCloseOutReportOperationCompleted = AddressOf Me.OnRsaDropOffCloseOutReportOperationCompleted
            End If
            ' The report rows arrive in RsaDropOffCloseOutReportCompletedEventArgs. As in the
            ' blocking form, the array may be Nothing, and handlers should test for that before
            ' iterating.
            Me.InvokeAsync("RsaDropOffCloseOutReport", New Object() {RsaID, AccountNo}, Me.RsaDropOffCloseOutReportOperationCompleted, userState)
        End Sub
        
        Private Sub OnRsaDropOffCloseOutReportOperationCompleted(ByVal arg As Object)
            If (Not (Me.RsaDropOffCloseOutReportCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RsaDropOffCloseOutReportCompleted(Me, New RsaDropOffCloseOutReportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/RsaDeleteDropOff", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Function RsaDeleteDropOff(ByVal RsaID As String, ByVal AccountNo As String, ByVal WaybillNo As String) As StatusMessage
            ' Takes the same three identifiers as RsaAddDropOff, without Pieces.
            Dim results() As Object = Me.Invoke("RsaDeleteDropOff", New Object() {RsaID, AccountNo, WaybillNo})
            Return CType(results(0),StatusMessage)
        End Function
        
        Public Overloads Sub RsaDeleteDropOffAsync(ByVal RsaID As String, ByVal AccountNo As String, ByVal WaybillNo As String)
            Me.RsaDeleteDropOffAsync(RsaID, AccountNo, WaybillNo, Nothing)
        End Sub
        
        Public Overloads Sub RsaDeleteDropOffAsync(ByVal RsaID As String, ByVal AccountNo As String, ByVal WaybillNo As String, ByVal userState As Object)
            If (Me.RsaDeleteDropOffOperationCompleted Is Nothing) Then
                Me.RsaDeleteDropOffOperationCompleted = AddressOf Me.OnRsaDeleteDropOffOperationCompleted
            End If
            ' Same three identifiers as the blocking form, in the same order. The StatusMessage
            ' arrives in RsaDeleteDropOffCompletedEventArgs.
            Me.InvokeAsync("RsaDeleteDropOff", New Object() {RsaID, AccountNo, WaybillNo}, Me.RsaDeleteDropOffOperationCompleted, userState)
        End Sub
        
        Private Sub OnRsaDeleteDropOffOperationCompleted(ByVal arg As Object)
            If (Not (Me.RsaDeleteDropOffCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RsaDeleteDropOffCompleted(Me, New RsaDeleteDropOffCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/RsaDropOffCloseOut", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Function RsaDropOffCloseOut(ByVal RsaID As String, ByVal AccountNo As String, ByVal CloseOutQty As Integer) As StatusMessage
            ' CloseOutQty is sent as an Integer alongside the two identifiers.
            Dim results() As Object = Me.Invoke("RsaDropOffCloseOut", New Object() {RsaID, AccountNo, CloseOutQty})
            ' The StatusMessage is returned unchanged. CloseOutQty is not checked here, so zero or
            ' negative values reach the service as given.
            Return CType(results(0),StatusMessage)
        End Function
        
        Public Overloads Sub RsaDropOffCloseOutAsync(ByVal RsaID As String, ByVal AccountNo As String, ByVal CloseOutQty As Integer)
            Me.RsaDropOffCloseOutAsync(RsaID, AccountNo, CloseOutQty, Nothing)
        End Sub
        
        Public Overloads Sub RsaDropOffCloseOutAsync(ByVal RsaID As String, ByVal AccountNo As String, ByVal CloseOutQty As Integer, ByVal userState As Object)
            If (Me.RsaDropOffCloseOutOperationCompleted Is Nothing) Then
                Me.RsaDropOffCloseOutOperationCompleted = AddressOf Me.OnRsaDropOffCloseOutOperationCompleted
            End If
            ' RsaID, AccountNo and CloseOutQty go in the order of the blocking method's
            ' parameters. InvokeAsync reads the layout from RsaDropOffCloseOut, so the two must
            ' stay in step.
            Me.InvokeAsync("RsaDropOffCloseOut", New Object() {RsaID, AccountNo, CloseOutQty}, Me.RsaDropOffCloseOutOperationCompleted, userState)
        End Sub
        
        Private Sub OnRsaDropOffCloseOutOperationCompleted(ByVal arg As Object)
            If (Not (Me.RsaDropOffCloseOutCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RsaDropOffCloseOutCompleted(Me, New RsaDropOffCloseOutCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/RsaVerifyAccountInfo", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Function RsaVerifyAccountInfo(ByVal RsaID As String, ByVal AccountNo As String) As StatusMessage
            ' Only RsaID and AccountNo are sent, and the answer is a StatusMessage.
            Dim results() As Object = Me.Invoke("RsaVerifyAccountInfo", New Object() {RsaID, AccountNo})
            Return CType(results(0),StatusMessage)
        End Function
        
        Public Overloads Sub RsaVerifyAccountInfoAsync(ByVal RsaID As String, ByVal AccountNo As String)
            Me.RsaVerifyAccountInfoAsync(RsaID, AccountNo, Nothing)
        End Sub
        
        Public Overloads Sub RsaVerifyAccountInfoAsync(ByVal RsaID As String, ByVal AccountNo As String, ByVal userState As Object)
            If (Me.RsaVerifyAccountInfoOperationCompleted Is Nothing) Then
                Me.RsaVerifyAccountInfoOperationCompleted = AddressOf Me.OnRsaVerifyAccountInfoOperationCompleted
            End If
            ' Only the two identifiers are sent. The StatusMessage reaches handlers through
            ' RsaVerifyAccountInfoCompletedEventArgs.
            Me.InvokeAsync("RsaVerifyAccountInfo", New Object() {RsaID, AccountNo}, Me.RsaVerifyAccountInfoOperationCompleted, userState)
        End Sub
        
        Private Sub OnRsaVerifyAccountInfoOperationCompleted(ByVal arg As Object)
            If (Not (Me.RsaVerifyAccountInfoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RsaVerifyAccountInfoCompleted(Me, New RsaVerifyAccountInfoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Declared As Object, so the caller receives whatever the XmlSerializer builds for an
        ''' untyped element and must check its runtime type before using it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/RsaAddVolReport", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Function RsaAddVolReport(ByVal RsaID As String, ByVal AccountNo As String, ByVal CARRNAME As String, ByVal PERIOD As Date, ByVal CARPKGCT As Integer, ByVal TOTPKGCT As Integer, ByVal CARWHSL As Decimal, ByVal TOTWHLS As Decimal) As Object
            ' PERIOD is serialized as an XML date-time, and CARWHSL and TOTWHLS keep their Decimal
            ' precision. The argument order must match the signature.
            Dim results() As Object = Me.Invoke("RsaAddVolReport", New Object() {RsaID, AccountNo, CARRNAME, PERIOD, CARPKGCT, TOTPKGCT, CARWHSL, TOTWHLS})
            ' CType to Object changes nothing; it only mirrors the other methods.
            Return CType(results(0),Object)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState. The eight report values pass through unchanged to
        ''' the overload that starts the call.
        ''' </summary>
        Public Overloads Sub RsaAddVolReportAsync(ByVal RsaID As String, ByVal AccountNo As String, ByVal CARRNAME As String, ByVal PERIOD As Date, ByVal CARPKGCT As Integer, ByVal TOTPKGCT As Integer, ByVal CARWHSL As Decimal, ByVal TOTWHLS As Decimal)
            Me.RsaAddVolReportAsync(RsaID, AccountNo, CARRNAME, PERIOD, CARPKGCT, TOTPKGCT, CARWHSL, TOTWHLS, Nothing)
        End Sub
        
        Public Overloads Sub RsaAddVolReportAsync(ByVal RsaID As String, ByVal AccountNo As String, ByVal CARRNAME As String, ByVal PERIOD As Date, ByVal CARPKGCT As Integer, ByVal TOTPKGCT As Integer, ByVal CARWHSL As Decimal, ByVal TOTWHLS As Decimal, ByVal userState As Object)
            If (Me.RsaAddVolReportOperationCompleted Is Nothing) Then
                Me.RsaAddVolReportOperationCompleted = AddressOf Me.OnRsaAddVolReportOperationCompleted
            End If
            ' PERIOD and the two Decimal values are value types, copied into the argument array
            ' when it is built. Changing the caller's variables after this call has no effect on
            ' the request.
            Me.InvokeAsync("RsaAddVolReport", New Object() {RsaID, AccountNo, CARRNAME, PERIOD, CARPKGCT, TOTPKGCT, CARWHSL, TOTWHLS}, Me.RsaAddVolReportOperationCompleted, userState)
        End Sub
        
        Private Sub OnRsaAddVolReportOperationCompleted(ByVal arg As Object)
            If (Not (Me.RsaAddVolReportCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RsaAddVolReportCompleted(Me, New RsaAddVolReportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/GetVersion", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Function GetVersion() As String
            ' No arguments are sent; the version string comes back as results(0).
            Dim results() As Object = Me.Invoke("GetVersion", New Object(-1) {})
            ' A Nothing in results(0) is returned as Nothing, so a caller that shows or compares
            ' the version string should allow for Nothing.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetVersionAsync()
            Me.GetVersionAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetVersionAsync(ByVal userState As Object)
            If (Me.GetVersionOperationCompleted Is Nothing) Then
                Me.GetVersionOperationCompleted = AddressOf Me.OnGetVersionOperationCompleted
            End If
            ' GetVersion takes no arguments, so the array is empty and only userState tells
            ' concurrent calls apart in GetVersionCompleted.
            Me.InvokeAsync("GetVersion", New Object(-1) {}, Me.GetVersionOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetVersionOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetVersionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetVersionCompleted(Me, New GetVersionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/EncryptData", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Function EncryptData(ByVal UnEncryptedData As String, ByVal Key As String) As String
            ' Both the data and Key are sent in the SOAP body as plain parameters, and the result
            ' is a string.
            Dim results() As Object = Me.Invoke("EncryptData", New Object() {UnEncryptedData, Key})
            ' The returned text is passed back as received. This client adds no decoding or
            ' checking, so the string is exactly what the service put in the response element.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub EncryptDataAsync(ByVal UnEncryptedData As String, ByVal Key As String)
            Me.EncryptDataAsync(UnEncryptedData, Key, Nothing)
        End Sub
        
        Public Overloads Sub EncryptDataAsync(ByVal UnEncryptedData As String, ByVal Key As String, ByVal userState As Object)
            If (Me.EncryptDataOperationCompleted Is Nothing) Then
                Me.EncryptDataOperationCompleted = AddressOf Me.OnEncryptDataOperationCompleted
            End If
            ' Both strings are placed in the argument array in the order UnEncryptedData, Key.
            ' Strings are immutable, so the request carries the values passed here even if the
            ' caller's variables are reassigned later.
            Me.InvokeAsync("EncryptData", New Object() {UnEncryptedData, Key}, Me.EncryptDataOperationCompleted, userState)
        End Sub
        
        Private Sub OnEncryptDataOperationCompleted(ByVal arg As Object)
            If (Not (Me.EncryptDataCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent EncryptDataCompleted(Me, New EncryptDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/UnEncryptData", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Function UnEncryptData(ByVal EncryptedData As String, ByVal Key As String) As String
            ' Expects the same Key that was given to EncryptData. The result is a string, or
            ' Nothing when results(0) is Nothing.
            Dim results() As Object = Me.Invoke("UnEncryptData", New Object() {EncryptedData, Key})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub UnEncryptDataAsync(ByVal EncryptedData As String, ByVal Key As String)
            Me.UnEncryptDataAsync(EncryptedData, Key, Nothing)
        End Sub
        
        Public Overloads Sub UnEncryptDataAsync(ByVal EncryptedData As String, ByVal Key As String, ByVal userState As Object)
            If (Me.UnEncryptDataOperationCompleted Is Nothing) Then
                Me.UnEncryptDataOperationCompleted = AddressOf Me.OnUnEncryptDataOperationCompleted
            End If
            ' EncryptedData and Key go in this order, matching UnEncryptData's parameters.
            ' Swapping them would still compile, because the array is typed Object, but the
            ' service would receive each under the other's element name.
            Me.InvokeAsync("UnEncryptData", New Object() {EncryptedData, Key}, Me.UnEncryptDataOperationCompleted, userState)
        End Sub
        
        Private Sub OnUnEncryptDataOperationCompleted(ByVal arg As Object)
            If (Not (Me.UnEncryptDataCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UnEncryptDataCompleted(Me, New UnEncryptDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/GetUser", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Function GetUser(ByVal Username As String) As UserInfo
            ' Returns a UserInfo for the given name, or Nothing when results(0) is Nothing.
            Dim results() As Object = Me.Invoke("GetUser", New Object() {Username})
            Return CType(results(0),UserInfo)
        End Function
        
        Public Overloads Sub GetUserAsync(ByVal Username As String)
            Me.GetUserAsync(Username, Nothing)
        End Sub
        
        Public Overloads Sub GetUserAsync(ByVal Username As String, ByVal userState As Object)
            If (Me.GetUserOperationCompleted Is Nothing) Then
                Me.GetUserOperationCompleted = AddressOf Me.OnGetUserOperationCompleted
            End If
            ' The result, a UserInfo or Nothing, arrives in GetUserCompletedEventArgs. Username is
            ' the only body value; the header is added as for the blocking form.
            Me.InvokeAsync("GetUser", New Object() {Username}, Me.GetUserOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetUserOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetUserCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetUserCompleted(Me, New GetUserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/CreateUser", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Function CreateUser(ByVal NewUsername As String, ByVal FirstName As String, ByVal LastName As String, ByVal DisplayName As String, ByVal email As String, ByVal Newpassword As String) As String
            ' Six string parameters, sent in this order; the return value is a string.
            Dim results() As Object = Me.Invoke("CreateUser", New Object() {NewUsername, FirstName, LastName, DisplayName, email, Newpassword})
            ' The string is passed back as received. This method does not interpret it, so telling
            ' success from failure is left to the caller.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub CreateUserAsync(ByVal NewUsername As String, ByVal FirstName As String, ByVal LastName As String, ByVal DisplayName As String, ByVal email As String, ByVal Newpassword As String)
            Me.CreateUserAsync(NewUsername, FirstName, LastName, DisplayName, email, Newpassword, Nothing)
        End Sub
        
        Public Overloads Sub CreateUserAsync(ByVal NewUsername As String, ByVal FirstName As String, ByVal LastName As String, ByVal DisplayName As String, ByVal email As String, ByVal Newpassword As String, ByVal userState As Object)
            If (Me.CreateUserOperationCompleted Is Nothing) Then
                Me.CreateUserOperationCompleted = AddressOf Me.OnCreateUserOperationCompleted
            End If
            ' Newpassword is sent as a plain string element in the body next to the header value.
            ' Nothing in this client transforms it before sending.
            Me.InvokeAsync("CreateUser", New Object() {NewUsername, FirstName, LastName, DisplayName, email, Newpassword}, Me.CreateUserOperationCompleted, userState)
        End Sub
        
        Private Sub OnCreateUserOperationCompleted(ByVal arg As Object)
            If (Not (Me.CreateUserCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CreateUserCompleted(Me, New CreateUserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/GetSurveys", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Function GetSurveys() As SurveyInfo()
            ' No arguments are sent; the result is a SurveyInfo array or Nothing.
            Dim results() As Object = Me.Invoke("GetSurveys", New Object(-1) {})
            Return CType(results(0),SurveyInfo())
        End Function
        
        Public Overloads Sub GetSurveysAsync()
            Me.GetSurveysAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetSurveysAsync(ByVal userState As Object)
            If (Me.GetSurveysOperationCompleted Is Nothing) Then
                Me.GetSurveysOperationCompleted = AddressOf Me.OnGetSurveysOperationCompleted
            End If
            ' The argument array is empty. The SurveyInfo array, or Nothing, arrives in
            ' GetSurveysCompletedEventArgs.
            Me.InvokeAsync("GetSurveys", New Object(-1) {}, Me.GetSurveysOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetSurveysOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetSurveysCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSurveysCompleted(Me, New GetSurveysCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/PortalsOnServer", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Function PortalsOnServer() As String
            ' No arguments are sent; the answer comes back as a single string.
            Dim results() As Object = Me.Invoke("PortalsOnServer", New Object(-1) {})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub PortalsOnServerAsync()
            Me.PortalsOnServerAsync(Nothing)
        End Sub
        
        Public Overloads Sub PortalsOnServerAsync(ByVal userState As Object)
            If (Me.PortalsOnServerOperationCompleted Is Nothing) Then
                Me.PortalsOnServerOperationCompleted = AddressOf Me.OnPortalsOnServerOperationCompleted
            End If
            ' As for the other operations without parameters, the empty array is required, and the
            ' result string comes back only through PortalsOnServerCompleted.
            Me.InvokeAsync("PortalsOnServer", New Object(-1) {}, Me.PortalsOnServerOperationCompleted, userState)
        End Sub
        
        Private Sub OnPortalsOnServerOperationCompleted(ByVal arg As Object)
            If (Not (Me.PortalsOnServerCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' This is the last operation. PortalsOnServerCompletedEventArgs receives the whole
                ' Results array, with the string at index 0.
                RaiseEvent PortalsOnServerCompleted(Me, New PortalsOnServerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Cancels the pending call started with this userState, and its Completed event then
        ''' reports Cancelled as True. Shadows, like Url: a call made through a base-class reference
        ''' goes straight to the base method.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Only delegates to the base method. Calls made through the blocking methods take no
            ' userState and hold the calling thread until they finish, so they cannot be reached
            ' through this method.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides whether an address is localhost on a port of 1024 or above. The constructor uses
        ''' it to turn default credentials on, and the Url setter uses it twice, on the old address
        ''' and on the new one, to decide whether to turn them off.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' The guard returns before System.Uri is built, because the Uri constructor rejects
            ' Nothing. The Url setter reaches this path whenever the base address has not been set
            ' yet.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A relative or malformed url makes this constructor throw UriFormatException. Neither
            ' the constructor of this class nor the Url setter catches it.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            ' Every other absolute address ends here, including remote hosts on high ports and
            ' localhost on ports below 1024.
            Return false
        End Function
    End Class
    
End Namespace
