Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace DhlReporting
    
    ''' <summary>
    ''' Client for one SOAP binding. All operations share one endpoint address and one header value.
    ''' Calls that need different headers at the same time therefore need separate instances.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="WebServiceSoap", [Namespace]:="http://webservices.DotNetNuke.com/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FileInfo)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FolderInfo))>  _
    Public Class WebService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each operation has one completion callback field. It is created the first time that
        ''' operation's Async method runs and is reused for every later call.
        ''' </summary>
        Private AddFolderAjaxOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Backing store for IWebAuthendicationHeaderValue. It is Nothing until a caller assigns
        ''' it.
        ''' </summary>
        Private iWebAuthendicationHeaderValueField As IWebAuthendicationHeader
        
        ''' <summary>
        ''' Filled by AddFolderAsync and pointing at OnAddFolderOperationCompleted. AddFolder
        ''' carries the authentication header, unlike AddFolderAjax whose field sits above, so
        ''' whatever IWebAuthendicationHeaderValue holds when the call is serialized travels with
        ''' it.
        ''' </summary>
        Private AddFolderOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Each Ajax operation has a field of its own, apart from the field of the operation
        ''' without the suffix. CopyFileAjaxAsync and CopyFileAsync therefore never share a callback
        ''' delegate, even though both post to the same address.
        ''' </summary>
        Private CopyFileAjaxOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' InvokeAsync receives this delegate for CopyFile and calls it once for each finished
        ''' call. That call's userState comes back inside the InvokeCompletedEventArgs, so handlers
        ''' can tell overlapping calls apart.
        ''' </summary>
        Private CopyFileOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Like every field in this list, this stays Nothing until DefaultProtectedFoldersAjaxAsync
        ''' runs for the first time.
        ''' </summary>
        Private DefaultProtectedFoldersAjaxOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DefaultProtectedFoldersOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The DeleteFiles pair keeps separate fields, so a pending DeleteFilesAjax call and a
        ''' pending DeleteFiles call finish through different handlers and raise different events.
        ''' </summary>
        Private DeleteFilesAjaxOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DeleteFilesOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Serves DownloadFileAjaxAsync. The byte array it finally delivers is decoded from base64
        ''' by the serializer before the handler sees it.
        ''' </summary>
        Private DownloadFileAjaxOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DownloadFileOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetFilesByFolderAjax and GetFilesByFolder return the same element type but finish
        ''' through separate fields and events.
        ''' </summary>
        Private GetFilesByFolderAjaxOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetFilesByFolderOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetFileByIdAjaxOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetFileByIdOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Serves GetFoldersByParentAjaxAsync. Its handler wraps the folder array in
        ''' GetFoldersByParentAjaxCompletedEventArgs.
        ''' </summary>
        Private GetFoldersByParentAjaxOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetFoldersByParentOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetFolderByIdAjaxOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetFolderByIdOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The pair below serves the two operations that return a Long.
        ''' </summary>
        Private GetMaxRequestLengthAjaxOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetMaxRequestLengthOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetPortalRootFolders and its Ajax partner each get one field, in the same order as their
        ''' methods further down.
        ''' </summary>
        Private GetPortalRootFoldersAjaxOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetPortalRootFoldersOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Serves GetPortalSpaceUsedAjaxAsync, whose result reaches handlers as a String.
        ''' </summary>
        Private GetPortalSpaceUsedAjaxOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetPortalSpaceUsedOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The upload fields finish calls whose request body holds the entire byte array passed in.
        ''' </summary>
        Private UploadFileAjaxOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UploadFileOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Fields from here on belong to operations that have no Ajax partner, so each stands alone
        ''' with one field, one event and one handler.
        ''' </summary>
        Private RsaAddDropOffOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Serves RsaDropOffCloseOutReportAsync, whose handler hands on an array of report rows
        ''' rather than a StatusMessage.
        ''' </summary>
        Private RsaDropOffCloseOutReportOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RsaDeleteDropOffOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RsaDropOffCloseOutOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Serves RsaVerifyAccountInfoAsync. The account check itself runs on the server, and this
        ''' field only routes its completion.
        ''' </summary>
        Private RsaVerifyAccountInfoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Serves RsaAddVolReportAsync, the one operation whose result type is plain Object.
        ''' </summary>
        Private RsaAddVolReportOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetVersion takes no arguments, so its asynchronous call posts an empty argument array
        ''' and this field routes the answer.
        ''' </summary>
        Private GetVersionOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' EncryptData and UnEncryptData, below, keep separate fields, so their completions reach
        ''' separate events.
        ''' </summary>
        Private EncryptDataOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UnEncryptDataOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Serves GetUserAsync. Its handler passes a UserInfo result on through
        ''' GetUserCompletedEventArgs.
        ''' </summary>
        Private GetUserOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CreateUserOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Serves GetSurveysAsync, another operation with an empty argument array.
        ''' </summary>
        Private GetSurveysOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This is the last callback field. Adding an operation means adding a field like this, an
        ''' event, a pair of Async overloads and a handler, all with matching names.
        ''' </summary>
        Private PortalsOnServerOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The Url setter clears default credentials only while this is False. The only assignments
        ''' in this class set it to True.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Builds a client whose address comes from the application settings and whose credential
        ''' choice is then locked, as the steps below trace.
        ''' </summary>
        Public Sub New()
            ' The base constructor runs first. The base Url and UseDefaultCredentials therefore
            ' already hold their defaults before the shadowed Url setter reads MyBase.Url.
            MyBase.New
            ' Every operation posts to this one address, query string included. The SOAPAction
            ' header and the wrapper element name select the operation, not the address.
            Me.Url = Global.DropOff.My.MySettings.Default.DropOff_DhlReporting_WebService
            ' This runs after the Url assignment above, so the check in the setter saw the flag
            ' still False during construction. From here on the flag is True, and nothing in this
            ' class sets it back to False. Later Url changes on an instance built by this
            ' constructor therefore never clear UseDefaultCredentials.
            Me.useDefaultCredentialsSetExplicitly = true
        End Sub
        
        ''' <summary>
        ''' Each SoapHeaderAttribute below names this property by the string
        ''' "IWebAuthendicationHeaderValue". Renaming the property without changing those strings
        ''' breaks every operation that carries the header. The value held here goes out with each
        ''' such call made on this instance after it is set.
        ''' </summary>
        Public Property IWebAuthendicationHeaderValue() As IWebAuthendicationHeader
            Get
                ' Returns the stored header object unchanged. Nothing is created on first read, so
                ' reading before any assignment gives Nothing.
                Return Me.iWebAuthendicationHeaderValueField
            End Get
            Set
                ' Every header-carrying operation reads this one property. If one thread assigns a
                ' new value while another thread's call is still running, that call may go out
                ' with either value.
                Me.iWebAuthendicationHeaderValueField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows hides the base member rather than overriding it. Code that sets Url through a
        ''' SoapHttpClientProtocol or WebClientProtocol reference bypasses this setter and its
        ''' credential check.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                ' The getter adds nothing to the base value. Only the setter differs from the base
                ' class.
                Return MyBase.Url
            End Get
            Set
                ' The three tests run left to right and stop at the first False. Example: the old
                ' address is host localhost at port 8080, the flag is still False, and the new
                ' address names another host. The first test is True, the second True, and
                ' IsLocalFileSystemWebService(value) is False, so the third is True and default
                ' credentials are turned off. If the first or second test fails, the new value is
                ' never parsed here, so a malformed address reaches the base setter unchecked.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' This writes the base property directly instead of going through the shadowed
                    ' UseDefaultCredentials. The flag therefore stays False, and this automatic
                    ' change is not taken for a caller's choice.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The base address is replaced only after the check, because the check must still
                ' read the old address from MyBase.Url.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Also Shadows. Assigning through a base-class reference changes the credentials but does
        ''' not mark them as chosen on purpose.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                ' Reads the base value, which the Url setter or code holding a base-class
                ' reference may have changed.
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' Assigning True or False marks the choice either way. The Url setter only ever
                ' writes False, so once this runs that setter leaves the value as the caller set
                ' it.
                MyBase.UseDefaultCredentials = value
                ' Recording the assignment keeps a later move away from a local address from
                ' undoing this choice.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Each operation has one public completion event, raised only by its matching
        ''' On...OperationCompleted method. A handler attached after an async call starts still
        ''' receives that call's completion, because the backing field is checked only when the call
        ''' finishes.
        ''' </summary>
        Public Event AddFolderAjaxCompleted As AddFolderAjaxCompletedEventHandler
        
        ''' <summary>
        ''' AddFolder and AddFolderAjax each have their own event, so a handler on one never sees
        ''' completions of the other.
        ''' </summary>
        Public Event AddFolderCompleted As AddFolderCompletedEventHandler
        
        ''' <summary>
        ''' Events from here on carry typed event arguments built from the results array, because
        ''' these operations return a value.
        ''' </summary>
        Public Event CopyFileAjaxCompleted As CopyFileAjaxCompletedEventHandler
        
        Public Event CopyFileCompleted As CopyFileCompletedEventHandler
        
        Public Event DefaultProtectedFoldersAjaxCompleted As DefaultProtectedFoldersAjaxCompletedEventHandler
        
        Public Event DefaultProtectedFoldersCompleted As DefaultProtectedFoldersCompletedEventHandler
        
        Public Event DeleteFilesAjaxCompleted As DeleteFilesAjaxCompletedEventHandler
        
        Public Event DeleteFilesCompleted As DeleteFilesCompletedEventHandler
        
        Public Event DownloadFileAjaxCompleted As DownloadFileAjaxCompletedEventHandler
        
        ''' <summary>
        ''' A handler attached here sees only completions started through DownloadFileAsync, never
        ''' through DownloadFileAjaxAsync.
        ''' </summary>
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
        
        ''' <summary>
        ''' Raised for GetPortalSpaceUsed calls, whatever showQuota value they were started with.
        ''' Handlers that need that value back must pass it in userState.
        ''' </summary>
        Public Event GetPortalSpaceUsedCompleted As GetPortalSpaceUsedCompletedEventHandler
        
        Public Event UploadFileAjaxCompleted As UploadFileAjaxCompletedEventHandler
        
        Public Event UploadFileCompleted As UploadFileCompletedEventHandler
        
        ''' <summary>
        ''' Each Rsa operation has its own event and its own event-argument class, one per
        ''' operation, through which its result reaches handlers.
        ''' </summary>
        Public Event RsaAddDropOffCompleted As RsaAddDropOffCompletedEventHandler
        
        Public Event RsaDropOffCloseOutReportCompleted As RsaDropOffCloseOutReportCompletedEventHandler
        
        Public Event RsaDeleteDropOffCompleted As RsaDeleteDropOffCompletedEventHandler
        
        Public Event RsaDropOffCloseOutCompleted As RsaDropOffCloseOutCompletedEventHandler
        
        Public Event RsaVerifyAccountInfoCompleted As RsaVerifyAccountInfoCompletedEventHandler
        
        ''' <summary>
        ''' Handlers for this event receive whatever object the serializer built for
        ''' RsaAddVolReport, so they must check its run-time type.
        ''' </summary>
        Public Event RsaAddVolReportCompleted As RsaAddVolReportCompletedEventHandler
        
        ''' <summary>
        ''' Events from here down belong to the operations that take few or no arguments.
        ''' </summary>
        Public Event GetVersionCompleted As GetVersionCompletedEventHandler
        
        Public Event EncryptDataCompleted As EncryptDataCompletedEventHandler
        
        Public Event UnEncryptDataCompleted As UnEncryptDataCompletedEventHandler
        
        ''' <summary>
        ''' Raised once for each GetUserAsync call that finishes, whether it failed, was cancelled
        ''' or succeeded.
        ''' </summary>
        Public Event GetUserCompleted As GetUserCompletedEventHandler
        
        Public Event CreateUserCompleted As CreateUserCompletedEventHandler
        
        Public Event GetSurveysCompleted As GetSurveysCompletedEventHandler
        
        ''' <summary>
        ''' This is the last event. Removing an event breaks its handler method below, which refers
        ''' to the event's hidden backing field by name.
        ''' </summary>
        Public Event PortalsOnServerCompleted As PortalsOnServerCompletedEventHandler
        
        ''' <summary>
        ''' This is the only operation in the class without a SoapHeaderAttribute, so
        ''' IWebAuthendicationHeaderValue is not sent with it. Identity reaches the server only
        ''' through the username and password arguments.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/AddFolderAjax", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub AddFolderAjax(ByVal portalid As Integer, ByVal userId As Integer, ByVal username As String, ByVal password As String, ByVal moduleId As Integer, ByVal webPageCall As Boolean, ByVal encrypted As Boolean, ByVal parentFolderId As Integer, ByVal newFolderName As String)
            ' The string passed to Invoke must equal this method's name, because Invoke finds the
            ' SOAP metadata by that name. The array must list the arguments in the signature's
            ' order, because they are serialized by position. There is no return value, so a
            ' normal return only means the server answered without a SOAP fault. A fault arrives
            ' as a SoapException.
            Me.Invoke("AddFolderAjax", New Object() {portalid, userId, username, password, moduleId, webPageCall, encrypted, parentFolderId, newFolderName})
        End Sub
        
        ''' <summary>
        ''' Forwards to the overload below with Nothing as the state, so it shares that overload's
        ''' callback setup and completion path.
        ''' </summary>
        Public Overloads Sub AddFolderAjaxAsync(ByVal portalid As Integer, ByVal userId As Integer, ByVal username As String, ByVal password As String, ByVal moduleId As Integer, ByVal webPageCall As Boolean, ByVal encrypted As Boolean, ByVal parentFolderId As Integer, ByVal newFolderName As String)
            ' The nine arguments are passed on in the same order. Only the trailing Nothing is
            ' added.
            Me.AddFolderAjaxAsync(portalid, userId, username, password, moduleId, webPageCall, encrypted, parentFolderId, newFolderName, Nothing)
        End Sub
        
        ''' <summary>
        ''' Overlapping calls on one instance each need their own userState. A second pending call
        ''' with the same state throws ArgumentException, and Nothing counts as a state, so two
        ''' overlapping calls through the shorter overload collide.
        ''' </summary>
        Public Overloads Sub AddFolderAjaxAsync(ByVal portalid As Integer, ByVal userId As Integer, ByVal username As String, ByVal password As String, ByVal moduleId As Integer, ByVal webPageCall As Boolean, ByVal encrypted As Boolean, ByVal parentFolderId As Integer, ByVal newFolderName As String, ByVal userState As Object)
            ' The delegate is made on the first asynchronous call and then kept. Two threads
            ' racing through this check can only store two equal delegates, because both point at
            ' the same method of this instance.
            If (Me.AddFolderAjaxOperationCompleted Is Nothing) Then
                ' AddressOf binds the delegate to this instance, so completions always come back
                ' to the client object that started them.
                Me.AddFolderAjaxOperationCompleted = AddressOf Me.OnAddFolderAjaxOperationCompleted
            End If
            ' InvokeAsync returns at once. The server's answer, or the failure, reaches the caller
            ' only through AddFolderAjaxCompleted. This array mirrors the one built in
            ' AddFolderAjax, so the two must change together.
            Me.InvokeAsync("AddFolderAjax", New Object() {portalid, userId, username, password, moduleId, webPageCall, encrypted, parentFolderId, newFolderName}, Me.AddFolderAjaxOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs through the synchronization context captured when the call started. In Windows
        ''' Forms, a call begun on the UI thread therefore completes on the UI thread. When no
        ''' handler is attached, the outcome is dropped, error included.
        ''' </summary>
        Private Sub OnAddFolderAjaxOperationCompleted(ByVal arg As Object)
            ' AddFolderAjaxCompletedEvent is the hidden backing field that Visual Basic creates
            ' for the AddFolderAjaxCompleted event. Renaming the event means renaming this
            ' reference too.
            If (Not (Me.AddFolderAjaxCompletedEvent) Is Nothing) Then
                ' The library hands the arguments over as Object. The cast would throw
                ' InvalidCastException for anything else, but this private method is only ever
                ' given to InvokeAsync.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Only the error, the cancellation flag and the state are passed on, because the
                ' operation returns nothing.
                RaiseEvent AddFolderAjaxCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes the header but no credential arguments. What the server does with folderId and the
        ''' name is not visible here.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/AddFolder", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Sub AddFolder(ByVal folderId As Integer, ByVal newFolderName As String)
            ' The argument order must stay folderId, then newFolderName, matching the signature.
            Me.Invoke("AddFolder", New Object() {folderId, newFolderName})
        End Sub
        
        ''' <summary>
        ''' This overload supplies no state of its own, so overlapping calls through it on one
        ''' instance run into the userState rule described for AddFolderAjaxAsync.
        ''' </summary>
        Public Overloads Sub AddFolderAsync(ByVal folderId As Integer, ByVal newFolderName As String)
            ' Passes folderId and newFolderName on unchanged, adding Nothing as the state.
            Me.AddFolderAsync(folderId, newFolderName, Nothing)
        End Sub
        
        ''' <summary>
        ''' Two separate arguments, folderId and newFolderName, become a two-element array in the
        ''' same order that AddFolder uses.
        ''' </summary>
        Public Overloads Sub AddFolderAsync(ByVal folderId As Integer, ByVal newFolderName As String, ByVal userState As Object)
            If (Me.AddFolderOperationCompleted Is Nothing) Then
                Me.AddFolderOperationCompleted = AddressOf Me.OnAddFolderOperationCompleted
            End If
            ' The header is read when the request is built, not here. A value assigned to
            ' IWebAuthendicationHeaderValue between this call and the send may therefore still go
            ' out.
            Me.InvokeAsync("AddFolder", New Object() {folderId, newFolderName}, Me.AddFolderOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs once for each AddFolderAsync call. It receives the InvokeCompletedEventArgs that
        ''' the library prepared for that call.
        ''' </summary>
        Private Sub OnAddFolderOperationCompleted(ByVal arg As Object)
            If (Not (Me.AddFolderCompletedEvent) Is Nothing) Then
                ' Cancelled is True only when CancelAsync was given this call's userState before
                ' the answer arrived.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' A failed call shows up only as a non-Nothing Error in these arguments. No
                ' exception is thrown on the calling thread.
                RaiseEvent AddFolderCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Like every Ajax variant below, this sends the portal, user, module and credential values
        ''' as ordinary body arguments and also sends the header.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/CopyFileAjax", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Function CopyFileAjax(ByVal portalid As Integer, ByVal userId As Integer, ByVal username As String, ByVal password As String, ByVal moduleId As Integer, ByVal webPageCall As Boolean, ByVal encrypted As Boolean, ByVal sourceFileID As Integer, ByVal destFolderId As Integer, ByVal destFileName As String) As String
            ' Ten arguments go out in signature order: seven portal, user and credential values,
            ' then the source id, target folder id and target name.
            Dim results() As Object = Me.Invoke("CopyFileAjax", New Object() {portalid, userId, username, password, moduleId, webPageCall, encrypted, sourceFileID, destFolderId, destFileName})
            ' results(0) holds the return value. An answer of any other type makes CType throw
            ' InvalidCastException. Nothing passes through unchanged.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' The shorter overload passes Nothing as the state and otherwise forwards every argument.
        ''' </summary>
        Public Overloads Sub CopyFileAjaxAsync(ByVal portalid As Integer, ByVal userId As Integer, ByVal username As String, ByVal password As String, ByVal moduleId As Integer, ByVal webPageCall As Boolean, ByVal encrypted As Boolean, ByVal sourceFileID As Integer, ByVal destFolderId As Integer, ByVal destFileName As String)
            Me.CopyFileAjaxAsync(portalid, userId, username, password, moduleId, webPageCall, encrypted, sourceFileID, destFolderId, destFileName, Nothing)
        End Sub
        
        ''' <summary>
        ''' The signature repeats CopyFileAjax's parameters with userState added at the end. That
        ''' last argument is kept by the library and is never sent to the server.
        ''' </summary>
        Public Overloads Sub CopyFileAjaxAsync(ByVal portalid As Integer, ByVal userId As Integer, ByVal username As String, ByVal password As String, ByVal moduleId As Integer, ByVal webPageCall As Boolean, ByVal encrypted As Boolean, ByVal sourceFileID As Integer, ByVal destFolderId As Integer, ByVal destFileName As String, ByVal userState As Object)
            If (Me.CopyFileAjaxOperationCompleted Is Nothing) Then
                Me.CopyFileAjaxOperationCompleted = AddressOf Me.OnCopyFileAjaxOperationCompleted
            End If
            ' The array order must stay the same as in CopyFileAjax. The server matches wrapped
            ' arguments by element name, and the names come from the method's metadata in that
            ' order.
            Me.InvokeAsync("CopyFileAjax", New Object() {portalid, userId, username, password, moduleId, webPageCall, encrypted, sourceFileID, destFolderId, destFileName}, Me.CopyFileAjaxOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Reached through the captured synchronization context, so in a Windows Forms program a
        ''' call started on the UI thread completes there.
        ''' </summary>
        Private Sub OnCopyFileAjaxOperationCompleted(ByVal arg As Object)
            If (Not (Me.CopyFileAjaxCompletedEvent) Is Nothing) Then
                ' The cast from Object works because the library always passes
                ' InvokeCompletedEventArgs to callbacks given to InvokeAsync.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event arguments receive the whole results array. The return value is the
                ' first element of that array.
                RaiseEvent CopyFileAjaxCompleted(Me, New CopyFileAjaxCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The same copy operation as CopyFileAjax without the seven leading values, so identity
        ''' travels only in the header.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/CopyFile", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Function CopyFile(ByVal sourceFileID As Integer, ByVal destFolderId As Integer, ByVal destFileName As String) As String
            ' Three arguments go out in the order source id, target folder id, target name.
            ' Swapping the two Integer ids still compiles but sends them under each other's
            ' element names.
            Dim results() As Object = Me.Invoke("CopyFile", New Object() {sourceFileID, destFolderId, destFileName})
            ' A string answer is returned exactly as received. Nothing is parsed or checked here.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as the state, like every shorter Async overload in this class.
        ''' </summary>
        Public Overloads Sub CopyFileAsync(ByVal sourceFileID As Integer, ByVal destFolderId As Integer, ByVal destFileName As String)
            Me.CopyFileAsync(sourceFileID, destFolderId, destFileName, Nothing)
        End Sub
        
        Public Overloads Sub CopyFileAsync(ByVal sourceFileID As Integer, ByVal destFolderId As Integer, ByVal destFileName As String, ByVal userState As Object)
            If (Me.CopyFileOperationCompleted Is Nothing) Then
                Me.CopyFileOperationCompleted = AddressOf Me.OnCopyFileOperationCompleted
            End If
            ' The same three values as in CopyFile, in the same order, plus the callback and the
            ' state.
            Me.InvokeAsync("CopyFile", New Object() {sourceFileID, destFolderId, destFileName}, Me.CopyFileOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs once when a CopyFileAsync call finishes and does nothing when no handler is
        ''' attached.
        ''' </summary>
        Private Sub OnCopyFileOperationCompleted(ByVal arg As Object)
            If (Not (Me.CopyFileCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The whole results array goes to CopyFileCompletedEventArgs. Picking out the
                ' String value is left to that class.
                RaiseEvent CopyFileCompleted(Me, New CopyFileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns a Boolean for one folder id. The seven leading values and the header are both
        ''' sent.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/DefaultProtectedFoldersAjax", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Function DefaultProtectedFoldersAjax(ByVal portalid As Integer, ByVal userId As Integer, ByVal username As String, ByVal password As String, ByVal moduleId As Integer, ByVal webPageCall As Boolean, ByVal encrypted As Boolean, ByVal folderId As Integer) As Boolean
            ' Eight values go out, with the folder id last.
            Dim results() As Object = Me.Invoke("DefaultProtectedFoldersAjax", New Object() {portalid, userId, username, password, moduleId, webPageCall, encrypted, folderId})
            ' CType turns Nothing into False, so an answer with no value cannot be told apart from
            ' a real False.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Shorter overload: forwards everything and adds Nothing as the state.
        ''' </summary>
        Public Overloads Sub DefaultProtectedFoldersAjaxAsync(ByVal portalid As Integer, ByVal userId As Integer, ByVal username As String, ByVal password As String, ByVal moduleId As Integer, ByVal webPageCall As Boolean, ByVal encrypted As Boolean, ByVal folderId As Integer)
            Me.DefaultProtectedFoldersAjaxAsync(portalid, userId, username, password, moduleId, webPageCall, encrypted, folderId, Nothing)
        End Sub
        
        Public Overloads Sub DefaultProtectedFoldersAjaxAsync(ByVal portalid As Integer, ByVal userId As Integer, ByVal username As String, ByVal password As String, ByVal moduleId As Integer, ByVal webPageCall As Boolean, ByVal encrypted As Boolean, ByVal folderId As Integer, ByVal userState As Object)
            If (Me.DefaultProtectedFoldersAjaxOperationCompleted Is Nothing) Then
                Me.DefaultProtectedFoldersAjaxOperationCompleted = AddressOf Me.OnDefaultProtectedFoldersAjaxOperationCompleted
            End If
            ' The array matches DefaultProtectedFoldersAjax element for element.
            Me.InvokeAsync("DefaultProtectedFoldersAjax", New Object() {portalid, userId, username, password, moduleId, webPageCall, encrypted, folderId}, Me.DefaultProtectedFoldersAjaxOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The Boolean result reaches handlers through
        ''' DefaultProtectedFoldersAjaxCompletedEventArgs, built from the results array.
        ''' </summary>
        Private Sub OnDefaultProtectedFoldersAjaxOperationCompleted(ByVal arg As Object)
            If (Not (Me.DefaultProtectedFoldersAjaxCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DefaultProtectedFoldersAjaxCompleted(Me, New DefaultProtectedFoldersAjaxCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' A one-argument form of the same question, answered by the server as a Boolean.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/DefaultProtectedFolders", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Function DefaultProtectedFolders(ByVal folderId As Integer) As Boolean
            ' A one-element array holding the folder id.
            Dim results() As Object = Me.Invoke("DefaultProtectedFolders", New Object() {folderId})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub DefaultProtectedFoldersAsync(ByVal folderId As Integer)
            Me.DefaultProtectedFoldersAsync(folderId, Nothing)
        End Sub
        
        ''' <summary>
        ''' The folder id and the state are all that this overload needs before InvokeAsync takes
        ''' over.
        ''' </summary>
        Public Overloads Sub DefaultProtectedFoldersAsync(ByVal folderId As Integer, ByVal userState As Object)
            If (Me.DefaultProtectedFoldersOperationCompleted Is Nothing) Then
                Me.DefaultProtectedFoldersOperationCompleted = AddressOf Me.OnDefaultProtectedFoldersOperationCompleted
            End If
            ' Returns before the Boolean is known. The answer arrives only through
            ' DefaultProtectedFoldersCompleted.
            Me.InvokeAsync("DefaultProtectedFolders", New Object() {folderId}, Me.DefaultProtectedFoldersOperationCompleted, userState)
        End Sub
        
        Private Sub OnDefaultProtectedFoldersOperationCompleted(ByVal arg As Object)
            If (Not (Me.DefaultProtectedFoldersCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' A handler that reads the result after a failed call depends on how
                ' DefaultProtectedFoldersCompletedEventArgs treats Error. Nothing here checks
                ' Error before raising the event.
                RaiseEvent DefaultProtectedFoldersCompleted(Me, New DefaultProtectedFoldersCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends a whole array of file ids in one request and returns one String for the batch, not
        ''' one result per id.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/DeleteFilesAjax", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Function DeleteFilesAjax(ByVal portalid As Integer, ByVal userId As Integer, ByVal username As String, ByVal password As String, ByVal moduleId As Integer, ByVal webPageCall As Boolean, ByVal encrypted As Boolean, ByVal files() As Integer) As String
            ' A files array of Nothing leaves the element out of the request, while an empty array
            ' sends an empty list. The server may treat these two cases differently.
            Dim results() As Object = Me.Invoke("DeleteFilesAjax", New Object() {portalid, userId, username, password, moduleId, webPageCall, encrypted, files})
            ' A server fault on any id surfaces as a SoapException for the whole call. The String
            ' comes back only when the server answers normally.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Passes the files array on as given, so the caller's array is what gets serialized.
        ''' </summary>
        Public Overloads Sub DeleteFilesAjaxAsync(ByVal portalid As Integer, ByVal userId As Integer, ByVal username As String, ByVal password As String, ByVal moduleId As Integer, ByVal webPageCall As Boolean, ByVal encrypted As Boolean, ByVal files() As Integer)
            Me.DeleteFilesAjaxAsync(portalid, userId, username, password, moduleId, webPageCall, encrypted, files, Nothing)
        End Sub
        
        Public Overloads Sub DeleteFilesAjaxAsync(ByVal portalid As Integer, ByVal userId As Integer, ByVal username As String, ByVal password As String, ByVal moduleId As Integer, ByVal webPageCall As Boolean, ByVal encrypted As Boolean, ByVal files() As Integer, ByVal userState As Object)
            If (Me.DeleteFilesAjaxOperationCompleted Is Nothing) Then
                Me.DeleteFilesAjaxOperationCompleted = AddressOf Me.OnDeleteFilesAjaxOperationCompleted
            End If
            ' The files array is the eighth element, as in DeleteFilesAjax. Placing it anywhere
            ' else would send the ids under another parameter's element name.
            Me.InvokeAsync("DeleteFilesAjax", New Object() {portalid, userId, username, password, moduleId, webPageCall, encrypted, files}, Me.DeleteFilesAjaxOperationCompleted, userState)
        End Sub
        
        Private Sub OnDeleteFilesAjaxOperationCompleted(ByVal arg As Object)
            If (Not (Me.DeleteFilesAjaxCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DeleteFilesAjaxCompleted(Me, New DeleteFilesAjaxCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The short form of DeleteFilesAjax: only the id array in the body, with identity in the
        ''' header.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/DeleteFiles", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Function DeleteFiles(ByVal files() As Integer) As String
            ' The array is wrapped in a one-element Object array. Invoke gets a single argument
            ' that is itself an array, not one argument per id.
            Dim results() As Object = Me.Invoke("DeleteFiles", New Object() {files})
            ' The outcome comes back as a string. This method does not decide what counts as
            ' success.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub DeleteFilesAsync(ByVal files() As Integer)
            Me.DeleteFilesAsync(files, Nothing)
        End Sub
        
        Public Overloads Sub DeleteFilesAsync(ByVal files() As Integer, ByVal userState As Object)
            If (Me.DeleteFilesOperationCompleted Is Nothing) Then
                Me.DeleteFilesOperationCompleted = AddressOf Me.OnDeleteFilesOperationCompleted
            End If
            ' The array goes into one Object element here too, matching DeleteFiles.
            Me.InvokeAsync("DeleteFiles", New Object() {files}, Me.DeleteFilesOperationCompleted, userState)
        End Sub
        
        Private Sub OnDeleteFilesOperationCompleted(ByVal arg As Object)
            If (Not (Me.DeleteFilesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The batch result String reaches handlers through DeleteFilesCompletedEventArgs.
                RaiseEvent DeleteFilesCompleted(Me, New DeleteFilesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The XmlElementAttribute on the return type makes the serializer read the response
        ''' element as base64 text and decode it into bytes.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/DownloadFileAjax", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Function DownloadFileAjax(ByVal portalid As Integer, ByVal userId As Integer, ByVal username As String, ByVal password As String, ByVal moduleId As Integer, ByVal webPageCall As Boolean, ByVal encrypted As Boolean, ByVal fileId As Integer) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            ' The whole file arrives in one response, and Invoke returns only after all of it has
            ' been read and decoded.
            Dim results() As Object = Me.Invoke("DownloadFileAjax", New Object() {portalid, userId, username, password, moduleId, webPageCall, encrypted, fileId})
            ' An answer with no content gives Nothing rather than an empty array.
            Return CType(results(0),Byte())
        End Function
        
        Public Overloads Sub DownloadFileAjaxAsync(ByVal portalid As Integer, ByVal userId As Integer, ByVal username As String, ByVal password As String, ByVal moduleId As Integer, ByVal webPageCall As Boolean, ByVal encrypted As Boolean, ByVal fileId As Integer)
            Me.DownloadFileAjaxAsync(portalid, userId, username, password, moduleId, webPageCall, encrypted, fileId, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts a download that completes on the captured context. The bytes reach handlers
        ''' through DownloadFileAjaxCompletedEventArgs.
        ''' </summary>
        Public Overloads Sub DownloadFileAjaxAsync(ByVal portalid As Integer, ByVal userId As Integer, ByVal username As String, ByVal password As String, ByVal moduleId As Integer, ByVal webPageCall As Boolean, ByVal encrypted As Boolean, ByVal fileId As Integer, ByVal userState As Object)
            If (Me.DownloadFileAjaxOperationCompleted Is Nothing) Then
                Me.DownloadFileAjaxOperationCompleted = AddressOf Me.OnDownloadFileAjaxOperationCompleted
            End If
            ' The file id is the eighth element, after the seven shared values.
            Me.InvokeAsync("DownloadFileAjax", New Object() {portalid, userId, username, password, moduleId, webPageCall, encrypted, fileId}, Me.DownloadFileAjaxOperationCompleted, userState)
        End Sub
        
        Private Sub OnDownloadFileAjaxOperationCompleted(ByVal arg As Object)
            If (Not (Me.DownloadFileAjaxCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DownloadFileAjaxCompleted(Me, New DownloadFileAjaxCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The one-argument download. The same base64 decoding applies to the returned bytes.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/DownloadFile", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Function DownloadFile(ByVal fileId As Integer) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            ' A one-element array with the file id.
            Dim results() As Object = Me.Invoke("DownloadFile", New Object() {fileId})
            Return CType(results(0),Byte())
        End Function
        
        Public Overloads Sub DownloadFileAsync(ByVal fileId As Integer)
            Me.DownloadFileAsync(fileId, Nothing)
        End Sub
        
        ''' <summary>
        ''' The state given here comes back unchanged in the completed event, so a caller
        ''' downloading several files at once can use the file id as the state.
        ''' </summary>
        Public Overloads Sub DownloadFileAsync(ByVal fileId As Integer, ByVal userState As Object)
            If (Me.DownloadFileOperationCompleted Is Nothing) Then
                Me.DownloadFileOperationCompleted = AddressOf Me.OnDownloadFileOperationCompleted
            End If
            Me.InvokeAsync("DownloadFile", New Object() {fileId}, Me.DownloadFileOperationCompleted, userState)
        End Sub
        
        Private Sub OnDownloadFileOperationCompleted(ByVal arg As Object)
            If (Not (Me.DownloadFileCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DownloadFileCompleted(Me, New DownloadFileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns the file records the server lists for one folder, as an array of IWebFileInfo.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/GetFilesByFolderAjax", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Function GetFilesByFolderAjax(ByVal portalid As Integer, ByVal userId As Integer, ByVal username As String, ByVal password As String, ByVal moduleId As Integer, ByVal webPageCall As Boolean, ByVal encrypted As Boolean, ByVal folderId As Integer) As IWebFileInfo()
            ' The folder id is the eighth element, after the shared portal, user and credential
            ' values.
            Dim results() As Object = Me.Invoke("GetFilesByFolderAjax", New Object() {portalid, userId, username, password, moduleId, webPageCall, encrypted, folderId})
            ' The cast passes Nothing through unchanged, so a caller may receive Nothing instead
            ' of an empty array.
            Return CType(results(0),IWebFileInfo())
        End Function
        
        Public Overloads Sub GetFilesByFolderAjaxAsync(ByVal portalid As Integer, ByVal userId As Integer, ByVal username As String, ByVal password As String, ByVal moduleId As Integer, ByVal webPageCall As Boolean, ByVal encrypted As Boolean, ByVal folderId As Integer)
            Me.GetFilesByFolderAjaxAsync(portalid, userId, username, password, moduleId, webPageCall, encrypted, folderId, Nothing)
        End Sub
        
        Public Overloads Sub GetFilesByFolderAjaxAsync(ByVal portalid As Integer, ByVal userId As Integer, ByVal username As String, ByVal password As String, ByVal moduleId As Integer, ByVal webPageCall As Boolean, ByVal encrypted As Boolean, ByVal folderId As Integer, ByVal userState As Object)
            If (Me.GetFilesByFolderAjaxOperationCompleted Is Nothing) Then
                Me.GetFilesByFolderAjaxOperationCompleted = AddressOf Me.OnGetFilesByFolderAjaxOperationCompleted
            End If
            ' The same eight values as GetFilesByFolderAjax, in the same order.
            Me.InvokeAsync("GetFilesByFolderAjax", New Object() {portalid, userId, username, password, moduleId, webPageCall, encrypted, folderId}, Me.GetFilesByFolderAjaxOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetFilesByFolderAjaxOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetFilesByFolderAjaxCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetFilesByFolderAjaxCompleted(Me, New GetFilesByFolderAjaxCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The one-argument form of the folder listing, with identity in the header.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/GetFilesByFolder", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Function GetFilesByFolder(ByVal folderId As Integer) As IWebFileInfo()
            ' A one-element array holding the folder id.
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
            Me.InvokeAsync("GetFilesByFolder", New Object() {folderId}, Me.GetFilesByFolderOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetFilesByFolderOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetFilesByFolderCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The file array reaches handlers through GetFilesByFolderCompletedEventArgs,
                ' built from the results array.
                RaiseEvent GetFilesByFolderCompleted(Me, New GetFilesByFolderCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Looks up one file record by id and returns a single IWebFileInfo, not an array.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/GetFileByIdAjax", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Function GetFileByIdAjax(ByVal portalid As Integer, ByVal userId As Integer, ByVal username As String, ByVal password As String, ByVal moduleId As Integer, ByVal webPageCall As Boolean, ByVal encrypted As Boolean, ByVal fileId As Integer) As IWebFileInfo
            ' Eight values go out, with the file id last.
            Dim results() As Object = Me.Invoke("GetFileByIdAjax", New Object() {portalid, userId, username, password, moduleId, webPageCall, encrypted, fileId})
            ' A missing record comes back as Nothing rather than as an exception.
            Return CType(results(0),IWebFileInfo)
        End Function
        
        Public Overloads Sub GetFileByIdAjaxAsync(ByVal portalid As Integer, ByVal userId As Integer, ByVal username As String, ByVal password As String, ByVal moduleId As Integer, ByVal webPageCall As Boolean, ByVal encrypted As Boolean, ByVal fileId As Integer)
            Me.GetFileByIdAjaxAsync(portalid, userId, username, password, moduleId, webPageCall, encrypted, fileId, Nothing)
        End Sub
        
        Public Overloads Sub GetFileByIdAjaxAsync(ByVal portalid As Integer, ByVal userId As Integer, ByVal username As String, ByVal password As String, ByVal moduleId As Integer, ByVal webPageCall As Boolean, ByVal encrypted As Boolean, ByVal fileId As Integer, ByVal userState As Object)
            If (Me.GetFileByIdAjaxOperationCompleted Is Nothing) Then
                Me.GetFileByIdAjaxOperationCompleted = AddressOf Me.OnGetFileByIdAjaxOperationCompleted
            End If
            ' Matches GetFileByIdAjax's argument order, with the callback and the state added.
            Me.InvokeAsync("GetFileByIdAjax", New Object() {portalid, userId, username, password, moduleId, webPageCall, encrypted, fileId}, Me.GetFileByIdAjaxOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetFileByIdAjaxOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetFileByIdAjaxCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetFileByIdAjaxCompleted(Me, New GetFileByIdAjaxCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The one-argument lookup. A missing record gives Nothing here as well, for the same
        ''' reason as in the Ajax form.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/GetFileById", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Function GetFileById(ByVal fileId As Integer) As IWebFileInfo
            Dim results() As Object = Me.Invoke("GetFileById", New Object() {fileId})
            ' The cast passes Nothing through, so callers must test for Nothing before reading the
            ' record.
            Return CType(results(0),IWebFileInfo)
        End Function
        
        Public Overloads Sub GetFileByIdAsync(ByVal fileId As Integer)
            Me.GetFileByIdAsync(fileId, Nothing)
        End Sub
        
        Public Overloads Sub GetFileByIdAsync(ByVal fileId As Integer, ByVal userState As Object)
            If (Me.GetFileByIdOperationCompleted Is Nothing) Then
                Me.GetFileByIdOperationCompleted = AddressOf Me.OnGetFileByIdOperationCompleted
            End If
            Me.InvokeAsync("GetFileById", New Object() {fileId}, Me.GetFileByIdOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetFileByIdOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetFileByIdCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The single record reaches handlers through GetFileByIdCompletedEventArgs.
                RaiseEvent GetFileByIdCompleted(Me, New GetFileByIdCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Lists the child folders of one parent folder id as an IWebFolderInfo array.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/GetFoldersByParentAjax", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Function GetFoldersByParentAjax(ByVal portalid As Integer, ByVal userId As Integer, ByVal username As String, ByVal password As String, ByVal moduleId As Integer, ByVal webPageCall As Boolean, ByVal encrypted As Boolean, ByVal parentFolderId As Integer) As IWebFolderInfo()
            ' The parent folder id is the eighth element.
            Dim results() As Object = Me.Invoke("GetFoldersByParentAjax", New Object() {portalid, userId, username, password, moduleId, webPageCall, encrypted, parentFolderId})
            ' Callers must handle both Nothing and an empty array.
            Return CType(results(0),IWebFolderInfo())
        End Function
        
        Public Overloads Sub GetFoldersByParentAjaxAsync(ByVal portalid As Integer, ByVal userId As Integer, ByVal username As String, ByVal password As String, ByVal moduleId As Integer, ByVal webPageCall As Boolean, ByVal encrypted As Boolean, ByVal parentFolderId As Integer)
            Me.GetFoldersByParentAjaxAsync(portalid, userId, username, password, moduleId, webPageCall, encrypted, parentFolderId, Nothing)
        End Sub
        
        Public Overloads Sub GetFoldersByParentAjaxAsync(ByVal portalid As Integer, ByVal userId As Integer, ByVal username As String, ByVal password As String, ByVal moduleId As Integer, ByVal webPageCall As Boolean, ByVal encrypted As Boolean, ByVal parentFolderId As Integer, ByVal userState As Object)
            If (Me.GetFoldersByParentAjaxOperationCompleted Is Nothing) Then
                Me.GetFoldersByParentAjaxOperationCompleted = AddressOf Me.OnGetFoldersByParentAjaxOperationCompleted
            End If
            ' The same order as GetFoldersByParentAjax, so the parent id stays in the eighth
            ' position.
            Me.InvokeAsync("GetFoldersByParentAjax", New Object() {portalid, userId, username, password, moduleId, webPageCall, encrypted, parentFolderId}, Me.GetFoldersByParentAjaxOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetFoldersByParentAjaxOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetFoldersByParentAjaxCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetFoldersByParentAjaxCompleted(Me, New GetFoldersByParentAjaxCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The one-argument child-folder listing, with identity in the header.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/GetFoldersByParent", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Function GetFoldersByParent(ByVal parentFolderId As Integer) As IWebFolderInfo()
            ' A one-element array holding the parent id.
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
            ' Returns at once. The folder array arrives through GetFoldersByParentCompleted.
            Me.InvokeAsync("GetFoldersByParent", New Object() {parentFolderId}, Me.GetFoldersByParentOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetFoldersByParentOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetFoldersByParentCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The array, or Nothing, reaches handlers inside
                ' GetFoldersByParentCompletedEventArgs.
                RaiseEvent GetFoldersByParentCompleted(Me, New GetFoldersByParentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Looks up one folder record by id. A missing record gives Nothing.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/GetFolderByIdAjax", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Function GetFolderByIdAjax(ByVal portalid As Integer, ByVal userId As Integer, ByVal username As String, ByVal password As String, ByVal moduleId As Integer, ByVal webPageCall As Boolean, ByVal encrypted As Boolean, ByVal folderId As Integer) As IWebFolderInfo
            Dim results() As Object = Me.Invoke("GetFolderByIdAjax", New Object() {portalid, userId, username, password, moduleId, webPageCall, encrypted, folderId})
            ' The cast passes Nothing through, as in GetFileByIdAjax.
            Return CType(results(0),IWebFolderInfo)
        End Function
        
        Public Overloads Sub GetFolderByIdAjaxAsync(ByVal portalid As Integer, ByVal userId As Integer, ByVal username As String, ByVal password As String, ByVal moduleId As Integer, ByVal webPageCall As Boolean, ByVal encrypted As Boolean, ByVal folderId As Integer)
            Me.GetFolderByIdAjaxAsync(portalid, userId, username, password, moduleId, webPageCall, encrypted, folderId, Nothing)
        End Sub
        
        Public Overloads Sub GetFolderByIdAjaxAsync(ByVal portalid As Integer, ByVal userId As Integer, ByVal username As String, ByVal password As String, ByVal moduleId As Integer, ByVal webPageCall As Boolean, ByVal encrypted As Boolean, ByVal folderId As Integer, ByVal userState As Object)
            If (Me.GetFolderByIdAjaxOperationCompleted Is Nothing) Then
                Me.GetFolderByIdAjaxOperationCompleted = AddressOf Me.OnGetFolderByIdAjaxOperationCompleted
            End If
            ' The eight values follow GetFolderByIdAjax's order.
            Me.InvokeAsync("GetFolderByIdAjax", New Object() {portalid, userId, username, password, moduleId, webPageCall, encrypted, folderId}, Me.GetFolderByIdAjaxOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetFolderByIdAjaxOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetFolderByIdAjaxCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetFolderByIdAjaxCompleted(Me, New GetFolderByIdAjaxCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The one-argument folder lookup.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/GetFolderById", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Function GetFolderById(ByVal folderId As Integer) As IWebFolderInfo
            Dim results() As Object = Me.Invoke("GetFolderById", New Object() {folderId})
            ' Callers must test for Nothing before reading the folder record.
            Return CType(results(0),IWebFolderInfo)
        End Function
        
        Public Overloads Sub GetFolderByIdAsync(ByVal folderId As Integer)
            Me.GetFolderByIdAsync(folderId, Nothing)
        End Sub
        
        Public Overloads Sub GetFolderByIdAsync(ByVal folderId As Integer, ByVal userState As Object)
            If (Me.GetFolderByIdOperationCompleted Is Nothing) Then
                Me.GetFolderByIdOperationCompleted = AddressOf Me.OnGetFolderByIdOperationCompleted
            End If
            Me.InvokeAsync("GetFolderById", New Object() {folderId}, Me.GetFolderByIdOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetFolderByIdOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetFolderByIdCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetFolderByIdCompleted(Me, New GetFolderByIdCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Asks the server for a Long limit. It takes only the seven shared values and no
        ''' operation-specific argument.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/GetMaxRequestLengthAjax", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Function GetMaxRequestLengthAjax(ByVal portalid As Integer, ByVal userId As Integer, ByVal username As String, ByVal password As String, ByVal moduleId As Integer, ByVal webPageCall As Boolean, ByVal encrypted As Boolean) As Long
            ' Seven values go out, with no trailing id.
            Dim results() As Object = Me.Invoke("GetMaxRequestLengthAjax", New Object() {portalid, userId, username, password, moduleId, webPageCall, encrypted})
            ' CType turns an absent value into 0.
            Return CType(results(0),Long)
        End Function
        
        Public Overloads Sub GetMaxRequestLengthAjaxAsync(ByVal portalid As Integer, ByVal userId As Integer, ByVal username As String, ByVal password As String, ByVal moduleId As Integer, ByVal webPageCall As Boolean, ByVal encrypted As Boolean)
            Me.GetMaxRequestLengthAjaxAsync(portalid, userId, username, password, moduleId, webPageCall, encrypted, Nothing)
        End Sub
        
        Public Overloads Sub GetMaxRequestLengthAjaxAsync(ByVal portalid As Integer, ByVal userId As Integer, ByVal username As String, ByVal password As String, ByVal moduleId As Integer, ByVal webPageCall As Boolean, ByVal encrypted As Boolean, ByVal userState As Object)
            If (Me.GetMaxRequestLengthAjaxOperationCompleted Is Nothing) Then
                Me.GetMaxRequestLengthAjaxOperationCompleted = AddressOf Me.OnGetMaxRequestLengthAjaxOperationCompleted
            End If
            ' The same seven values, plus the callback and the state.
            Me.InvokeAsync("GetMaxRequestLengthAjax", New Object() {portalid, userId, username, password, moduleId, webPageCall, encrypted}, Me.GetMaxRequestLengthAjaxOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetMaxRequestLengthAjaxOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetMaxRequestLengthAjaxCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetMaxRequestLengthAjaxCompleted(Me, New GetMaxRequestLengthAjaxCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The no-argument form of the same Long query. Identity reaches the server only through
        ''' the header.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/GetMaxRequestLength", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Function GetMaxRequestLength() As Long
            ' New Object(-1) {} is a zero-length array: Visual Basic sizes arrays by upper bound,
            ' so -1 means no elements. Invoke still needs an array even when the operation takes
            ' no arguments.
            Dim results() As Object = Me.Invoke("GetMaxRequestLength", New Object(-1) {})
            ' A value that fits in a Long comes back unchanged. A boxed value of another type
            ' makes CType convert it or throw.
            Return CType(results(0),Long)
        End Function
        
        ''' <summary>
        ''' Forwards Nothing as the state, so two overlapping calls through this overload on one
        ''' instance collide.
        ''' </summary>
        Public Overloads Sub GetMaxRequestLengthAsync()
            Me.GetMaxRequestLengthAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetMaxRequestLengthAsync(ByVal userState As Object)
            If (Me.GetMaxRequestLengthOperationCompleted Is Nothing) Then
                Me.GetMaxRequestLengthOperationCompleted = AddressOf Me.OnGetMaxRequestLengthOperationCompleted
            End If
            ' The zero-length array is needed here too, because InvokeAsync expects an argument
            ' array even for an operation without arguments.
            Me.InvokeAsync("GetMaxRequestLength", New Object(-1) {}, Me.GetMaxRequestLengthOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetMaxRequestLengthOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetMaxRequestLengthCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetMaxRequestLengthCompleted(Me, New GetMaxRequestLengthCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Lists the top-level folders for the portal named by the shared values and returns an
        ''' IWebFolderInfo array.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/GetPortalRootFoldersAjax", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Function GetPortalRootFoldersAjax(ByVal portalid As Integer, ByVal userId As Integer, ByVal username As String, ByVal password As String, ByVal moduleId As Integer, ByVal webPageCall As Boolean, ByVal encrypted As Boolean) As IWebFolderInfo()
            ' Seven values go out, the same set GetMaxRequestLengthAjax uses.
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
        
        ''' <summary>
        ''' The no-argument root folder listing, with identity in the header.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/GetPortalRootFolders", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Function GetPortalRootFolders() As IWebFolderInfo()
            ' A zero-length argument array, for the same reason as in GetMaxRequestLength.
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
            Me.InvokeAsync("GetPortalRootFolders", New Object(-1) {}, Me.GetPortalRootFoldersOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetPortalRootFoldersOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetPortalRootFoldersCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetPortalRootFoldersCompleted(Me, New GetPortalRootFoldersCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The eighth value, showQuota, is a Boolean that is sent as is. How it changes the
        ''' returned String is decided by the server.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/GetPortalSpaceUsedAjax", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Function GetPortalSpaceUsedAjax(ByVal portalid As Integer, ByVal userId As Integer, ByVal username As String, ByVal password As String, ByVal moduleId As Integer, ByVal webPageCall As Boolean, ByVal encrypted As Boolean, ByVal showQuota As Boolean) As String
            ' Eight values go out, with showQuota last.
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
            Me.InvokeAsync("GetPortalSpaceUsedAjax", New Object() {portalid, userId, username, password, moduleId, webPageCall, encrypted, showQuota}, Me.GetPortalSpaceUsedAjaxOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetPortalSpaceUsedAjaxOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetPortalSpaceUsedAjaxCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetPortalSpaceUsedAjaxCompleted(Me, New GetPortalSpaceUsedAjaxCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The one-argument form, with showQuota alone in the body.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/GetPortalSpaceUsed", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Function GetPortalSpaceUsed(ByVal showQuota As Boolean) As String
            ' A one-element array holding the Boolean.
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
            Me.InvokeAsync("GetPortalSpaceUsed", New Object() {showQuota}, Me.GetPortalSpaceUsedOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetPortalSpaceUsedOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetPortalSpaceUsedCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetPortalSpaceUsedCompleted(Me, New GetPortalSpaceUsedCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The XmlElementAttribute on bytes makes the serializer send the array as base64 text,
        ''' which makes the request body roughly a third larger than the raw file.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/UploadFileAjax", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Function UploadFileAjax(ByVal portalid As Integer, ByVal userId As Integer, ByVal username As String, ByVal password As String, ByVal moduleId As Integer, ByVal webPageCall As Boolean, ByVal encrypted As Boolean, ByVal folderId As Integer, ByVal fileName As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal bytes() As Byte) As String
            ' The whole array is serialized in one request. Nothing here splits it into parts.
            Dim results() As Object = Me.Invoke("UploadFileAjax", New Object() {portalid, userId, username, password, moduleId, webPageCall, encrypted, folderId, fileName, bytes})
            ' The server's answer about the upload comes back as a String, and nothing here reads
            ' it to decide success.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub UploadFileAjaxAsync(ByVal portalid As Integer, ByVal userId As Integer, ByVal username As String, ByVal password As String, ByVal moduleId As Integer, ByVal webPageCall As Boolean, ByVal encrypted As Boolean, ByVal folderId As Integer, ByVal fileName As String, ByVal bytes() As Byte)
            Me.UploadFileAjaxAsync(portalid, userId, username, password, moduleId, webPageCall, encrypted, folderId, fileName, bytes, Nothing)
        End Sub
        
        Public Overloads Sub UploadFileAjaxAsync(ByVal portalid As Integer, ByVal userId As Integer, ByVal username As String, ByVal password As String, ByVal moduleId As Integer, ByVal webPageCall As Boolean, ByVal encrypted As Boolean, ByVal folderId As Integer, ByVal fileName As String, ByVal bytes() As Byte, ByVal userState As Object)
            If (Me.UploadFileAjaxOperationCompleted Is Nothing) Then
                Me.UploadFileAjaxOperationCompleted = AddressOf Me.OnUploadFileAjaxOperationCompleted
            End If
            ' The bytes array is the tenth element, after folderId and fileName, as in
            ' UploadFileAjax.
            Me.InvokeAsync("UploadFileAjax", New Object() {portalid, userId, username, password, moduleId, webPageCall, encrypted, folderId, fileName, bytes}, Me.UploadFileAjaxOperationCompleted, userState)
        End Sub
        
        Private Sub OnUploadFileAjaxOperationCompleted(ByVal arg As Object)
            If (Not (Me.UploadFileAjaxCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UploadFileAjaxCompleted(Me, New UploadFileAjaxCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The short upload form: folder id, file name and bytes, with identity in the header.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/UploadFile", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Function UploadFile(ByVal folderId As Integer, ByVal fileName As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal bytes() As Byte) As String
            ' The three values keep the signature's order, so fileName must stay before bytes.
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
            ' The same three values, in the same order as UploadFile.
            Me.InvokeAsync("UploadFile", New Object() {folderId, fileName, bytes}, Me.UploadFileOperationCompleted, userState)
        End Sub
        
        Private Sub OnUploadFileOperationCompleted(ByVal arg As Object)
            If (Not (Me.UploadFileCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UploadFileCompleted(Me, New UploadFileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends three strings and a piece count, all as ordinary body elements. The header is
        ''' added as well.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/RsaAddDropOff", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Function RsaAddDropOff(ByVal RsaID As String, ByVal AccountNo As String, ByVal WaybillNo As String, ByVal Pieces As Integer) As StatusMessage
            ' The order is RsaID, AccountNo, WaybillNo, then Pieces. The three String arguments
            ' can be swapped without any compile error, so their order must be checked by hand.
            Dim results() As Object = Me.Invoke("RsaAddDropOff", New Object() {RsaID, AccountNo, WaybillNo, Pieces})
            ' The server's status comes back as a StatusMessage. A call that the server refuses
            ' but answers normally does not throw here. Callers must read the returned message.
            Return CType(results(0),StatusMessage)
        End Function
        
        ''' <summary>
        ''' Forwards the four values with Nothing as the state.
        ''' </summary>
        Public Overloads Sub RsaAddDropOffAsync(ByVal RsaID As String, ByVal AccountNo As String, ByVal WaybillNo As String, ByVal Pieces As Integer)
            Me.RsaAddDropOffAsync(RsaID, AccountNo, WaybillNo, Pieces, Nothing)
        End Sub
        
        Public Overloads Sub RsaAddDropOffAsync(ByVal RsaID As String, ByVal AccountNo As String, ByVal WaybillNo As String, ByVal Pieces As Integer, ByVal userState As Object)
            If (Me.RsaAddDropOffOperationCompleted Is Nothing) Then
                Me.RsaAddDropOffOperationCompleted = AddressOf Me.OnRsaAddDropOffOperationCompleted
            End If
            ' The same four values as RsaAddDropOff, in the same order.
            Me.InvokeAsync("RsaAddDropOff", New Object() {RsaID, AccountNo, WaybillNo, Pieces}, Me.RsaAddDropOffOperationCompleted, userState)
        End Sub
        
        Private Sub OnRsaAddDropOffOperationCompleted(ByVal arg As Object)
            If (Not (Me.RsaAddDropOffCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The StatusMessage reaches handlers inside RsaAddDropOffCompletedEventArgs, and
                ' they must read it just as synchronous callers read the return value.
                RaiseEvent RsaAddDropOffCompleted(Me, New RsaAddDropOffCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns an array of HipReportData rows for one RsaID and account number pair.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/RsaDropOffCloseOutReport", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Function RsaDropOffCloseOutReport(ByVal RsaID As String, ByVal AccountNo As String) As HipReportData()
            ' Two strings go out in the order RsaID, AccountNo.
            Dim results() As Object = Me.Invoke("RsaDropOffCloseOutReport", New Object() {RsaID, AccountNo})
            ' An answer with no rows may arrive as Nothing as well as an empty array, because the
            ' cast does no conversion.
            Return CType(results(0),HipReportData())
        End Function
        
        Public Overloads Sub RsaDropOffCloseOutReportAsync(ByVal RsaID As String, ByVal AccountNo As String)
            Me.RsaDropOffCloseOutReportAsync(RsaID, AccountNo, Nothing)
        End Sub
        
        Public Overloads Sub RsaDropOffCloseOutReportAsync(ByVal RsaID As String, ByVal AccountNo As String, ByVal userState As Object)
            If (Me.RsaDropOffCloseOutReportOperationCompleted Is Nothing) Then
                Me.RsaDropOffCloseOutReportOperationCompleted = AddressOf Me.OnRsaDropOffCloseOutReportOperationCompleted
            End If
            ' The two strings in the same order as the synchronous call, plus the callback and the
            ' state.
            Me.InvokeAsync("RsaDropOffCloseOutReport", New Object() {RsaID, AccountNo}, Me.RsaDropOffCloseOutReportOperationCompleted, userState)
        End Sub
        
        Private Sub OnRsaDropOffCloseOutReportOperationCompleted(ByVal arg As Object)
            If (Not (Me.RsaDropOffCloseOutReportCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RsaDropOffCloseOutReportCompleted(Me, New RsaDropOffCloseOutReportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes the same three identifying strings as RsaAddDropOff, without the piece count.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/RsaDeleteDropOff", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Function RsaDeleteDropOff(ByVal RsaID As String, ByVal AccountNo As String, ByVal WaybillNo As String) As StatusMessage
            ' The three strings in the order RsaID, AccountNo, WaybillNo.
            Dim results() As Object = Me.Invoke("RsaDeleteDropOff", New Object() {RsaID, AccountNo, WaybillNo})
            ' As with RsaAddDropOff, the outcome is reported in the StatusMessage and not by an
            ' exception.
            Return CType(results(0),StatusMessage)
        End Function
        
        Public Overloads Sub RsaDeleteDropOffAsync(ByVal RsaID As String, ByVal AccountNo As String, ByVal WaybillNo As String)
            Me.RsaDeleteDropOffAsync(RsaID, AccountNo, WaybillNo, Nothing)
        End Sub
        
        Public Overloads Sub RsaDeleteDropOffAsync(ByVal RsaID As String, ByVal AccountNo As String, ByVal WaybillNo As String, ByVal userState As Object)
            If (Me.RsaDeleteDropOffOperationCompleted Is Nothing) Then
                Me.RsaDeleteDropOffOperationCompleted = AddressOf Me.OnRsaDeleteDropOffOperationCompleted
            End If
            ' The same order as RsaDeleteDropOff. Its result reaches handlers through
            ' RsaDeleteDropOffCompleted.
            Me.InvokeAsync("RsaDeleteDropOff", New Object() {RsaID, AccountNo, WaybillNo}, Me.RsaDeleteDropOffOperationCompleted, userState)
        End Sub
        
        Private Sub OnRsaDeleteDropOffOperationCompleted(ByVal arg As Object)
            If (Not (Me.RsaDeleteDropOffCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RsaDeleteDropOffCompleted(Me, New RsaDeleteDropOffCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends a quantity together with the two identifying strings.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/RsaDropOffCloseOut", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Function RsaDropOffCloseOut(ByVal RsaID As String, ByVal AccountNo As String, ByVal CloseOutQty As Integer) As StatusMessage
            ' CloseOutQty is sent third, after the two strings.
            Dim results() As Object = Me.Invoke("RsaDropOffCloseOut", New Object() {RsaID, AccountNo, CloseOutQty})
            ' The close-out result comes back as a StatusMessage.
            Return CType(results(0),StatusMessage)
        End Function
        
        Public Overloads Sub RsaDropOffCloseOutAsync(ByVal RsaID As String, ByVal AccountNo As String, ByVal CloseOutQty As Integer)
            Me.RsaDropOffCloseOutAsync(RsaID, AccountNo, CloseOutQty, Nothing)
        End Sub
        
        Public Overloads Sub RsaDropOffCloseOutAsync(ByVal RsaID As String, ByVal AccountNo As String, ByVal CloseOutQty As Integer, ByVal userState As Object)
            If (Me.RsaDropOffCloseOutOperationCompleted Is Nothing) Then
                Me.RsaDropOffCloseOutOperationCompleted = AddressOf Me.OnRsaDropOffCloseOutOperationCompleted
            End If
            ' The same three values as RsaDropOffCloseOut.
            Me.InvokeAsync("RsaDropOffCloseOut", New Object() {RsaID, AccountNo, CloseOutQty}, Me.RsaDropOffCloseOutOperationCompleted, userState)
        End Sub
        
        Private Sub OnRsaDropOffCloseOutOperationCompleted(ByVal arg As Object)
            If (Not (Me.RsaDropOffCloseOutCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RsaDropOffCloseOutCompleted(Me, New RsaDropOffCloseOutCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes the two identifying strings and returns the server's verdict as a StatusMessage.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/RsaVerifyAccountInfo", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Function RsaVerifyAccountInfo(ByVal RsaID As String, ByVal AccountNo As String) As StatusMessage
            ' A server that answers normally returns a StatusMessage even when the account is not
            ' accepted, so callers must read the message instead of relying on an exception.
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
            ' The two strings in the same order as RsaVerifyAccountInfo.
            Me.InvokeAsync("RsaVerifyAccountInfo", New Object() {RsaID, AccountNo}, Me.RsaVerifyAccountInfoOperationCompleted, userState)
        End Sub
        
        Private Sub OnRsaVerifyAccountInfoOperationCompleted(ByVal arg As Object)
            If (Not (Me.RsaVerifyAccountInfoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The verdict reaches handlers inside RsaVerifyAccountInfoCompletedEventArgs.
                RaiseEvent RsaVerifyAccountInfoCompleted(Me, New RsaVerifyAccountInfoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Eight values go out: three strings, a Date, two Integer counts and two Decimal amounts.
        ''' The Date is sent as an XML date-time and the Decimals as XML decimals.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/RsaAddVolReport", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Function RsaAddVolReport(ByVal RsaID As String, ByVal AccountNo As String, ByVal CARRNAME As String, ByVal PERIOD As Date, ByVal CARPKGCT As Integer, ByVal TOTPKGCT As Integer, ByVal CARWHSL As Decimal, ByVal TOTWHLS As Decimal) As Object
            ' The two Integer counts are next to each other, and so are the two Decimal amounts.
            ' Swapping either pair compiles but sends the values under each other's element names.
            Dim results() As Object = Me.Invoke("RsaAddVolReport", New Object() {RsaID, AccountNo, CARRNAME, PERIOD, CARPKGCT, TOTPKGCT, CARWHSL, TOTWHLS})
            ' The return type is Object, and CType to Object converts nothing. Callers must test
            ' the run-time type of whatever the serializer built, Nothing included.
            Return CType(results(0),Object)
        End Function
        
        ''' <summary>
        ''' Forwards all eight values with Nothing as the state.
        ''' </summary>
        Public Overloads Sub RsaAddVolReportAsync(ByVal RsaID As String, ByVal AccountNo As String, ByVal CARRNAME As String, ByVal PERIOD As Date, ByVal CARPKGCT As Integer, ByVal TOTPKGCT As Integer, ByVal CARWHSL As Decimal, ByVal TOTWHLS As Decimal)
            Me.RsaAddVolReportAsync(RsaID, AccountNo, CARRNAME, PERIOD, CARPKGCT, TOTPKGCT, CARWHSL, TOTWHLS, Nothing)
        End Sub
        
        Public Overloads Sub RsaAddVolReportAsync(ByVal RsaID As String, ByVal AccountNo As String, ByVal CARRNAME As String, ByVal PERIOD As Date, ByVal CARPKGCT As Integer, ByVal TOTPKGCT As Integer, ByVal CARWHSL As Decimal, ByVal TOTWHLS As Decimal, ByVal userState As Object)
            If (Me.RsaAddVolReportOperationCompleted Is Nothing) Then
                Me.RsaAddVolReportOperationCompleted = AddressOf Me.OnRsaAddVolReportOperationCompleted
            End If
            ' The argument order here must match the synchronous RsaAddVolReport exactly, because
            ' the values are mapped by position.
            Me.InvokeAsync("RsaAddVolReport", New Object() {RsaID, AccountNo, CARRNAME, PERIOD, CARPKGCT, TOTPKGCT, CARWHSL, TOTWHLS}, Me.RsaAddVolReportOperationCompleted, userState)
        End Sub
        
        Private Sub OnRsaAddVolReportOperationCompleted(ByVal arg As Object)
            If (Not (Me.RsaAddVolReportCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The untyped result reaches handlers through RsaAddVolReportCompletedEventArgs,
                ' and they must test its type just as synchronous callers do.
                RaiseEvent RsaAddVolReportCompleted(Me, New RsaAddVolReportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes no arguments and returns the server's answer as a String.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/GetVersion", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Function GetVersion() As String
            ' A zero-length argument array, as in the other operations without arguments.
            Dim results() As Object = Me.Invoke("GetVersion", New Object(-1) {})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetVersionAsync()
            Me.GetVersionAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetVersionAsync(ByVal userState As Object)
            If (Me.GetVersionOperationCompleted Is Nothing) Then
                Me.GetVersionOperationCompleted = AddressOf Me.OnGetVersionOperationCompleted
            End If
            Me.InvokeAsync("GetVersion", New Object(-1) {}, Me.GetVersionOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetVersionOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetVersionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetVersionCompleted(Me, New GetVersionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends two strings and returns one. No encryption is done in this method, which only
        ''' forwards both values and returns the server's String.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/EncryptData", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Function EncryptData(ByVal UnEncryptedData As String, ByVal Key As String) As String
            ' The data comes first and the key second. Swapping them compiles but sends each under
            ' the other's element name.
            Dim results() As Object = Me.Invoke("EncryptData", New Object() {UnEncryptedData, Key})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub EncryptDataAsync(ByVal UnEncryptedData As String, ByVal Key As String)
            Me.EncryptDataAsync(UnEncryptedData, Key, Nothing)
        End Sub
        
        Public Overloads Sub EncryptDataAsync(ByVal UnEncryptedData As String, ByVal Key As String, ByVal userState As Object)
            If (Me.EncryptDataOperationCompleted Is Nothing) Then
                Me.EncryptDataOperationCompleted = AddressOf Me.OnEncryptDataOperationCompleted
            End If
            ' The same two strings, in the same order as EncryptData.
            Me.InvokeAsync("EncryptData", New Object() {UnEncryptedData, Key}, Me.EncryptDataOperationCompleted, userState)
        End Sub
        
        Private Sub OnEncryptDataOperationCompleted(ByVal arg As Object)
            If (Not (Me.EncryptDataCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent EncryptDataCompleted(Me, New EncryptDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The counterpart of EncryptData, with the same argument order: data first, then key.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/UnEncryptData", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Function UnEncryptData(ByVal EncryptedData As String, ByVal Key As String) As String
            ' Returns the server's String as received. Nothing here checks that it matches any
            ' earlier input.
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
            ' The same two strings in the same order.
            Me.InvokeAsync("UnEncryptData", New Object() {EncryptedData, Key}, Me.UnEncryptDataOperationCompleted, userState)
        End Sub
        
        Private Sub OnUnEncryptDataOperationCompleted(ByVal arg As Object)
            If (Not (Me.UnEncryptDataCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UnEncryptDataCompleted(Me, New UnEncryptDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Looks up one user by name and returns a UserInfo, or Nothing when the server sends no
        ''' element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/GetUser", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Function GetUser(ByVal Username As String) As UserInfo
            ' A one-element array holding the user name.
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
            Me.InvokeAsync("GetUser", New Object() {Username}, Me.GetUserOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetUserOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetUserCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The UserInfo reaches handlers inside GetUserCompletedEventArgs.
                RaiseEvent GetUserCompleted(Me, New GetUserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Six strings go out, and the server answers with one String. Nothing here checks any of
        ''' the values before sending.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/CreateUser", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Function CreateUser(ByVal NewUsername As String, ByVal FirstName As String, ByVal LastName As String, ByVal DisplayName As String, ByVal email As String, ByVal Newpassword As String) As String
            ' The order is the new user name, first name, last name, display name, email, then the
            ' new password. All six are Strings, so a wrong order still compiles.
            Dim results() As Object = Me.Invoke("CreateUser", New Object() {NewUsername, FirstName, LastName, DisplayName, email, Newpassword})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub CreateUserAsync(ByVal NewUsername As String, ByVal FirstName As String, ByVal LastName As String, ByVal DisplayName As String, ByVal email As String, ByVal Newpassword As String)
            Me.CreateUserAsync(NewUsername, FirstName, LastName, DisplayName, email, Newpassword, Nothing)
        End Sub
        
        Public Overloads Sub CreateUserAsync(ByVal NewUsername As String, ByVal FirstName As String, ByVal LastName As String, ByVal DisplayName As String, ByVal email As String, ByVal Newpassword As String, ByVal userState As Object)
            If (Me.CreateUserOperationCompleted Is Nothing) Then
                Me.CreateUserOperationCompleted = AddressOf Me.OnCreateUserOperationCompleted
            End If
            ' The same six values, in the same order as CreateUser.
            Me.InvokeAsync("CreateUser", New Object() {NewUsername, FirstName, LastName, DisplayName, email, Newpassword}, Me.CreateUserOperationCompleted, userState)
        End Sub
        
        Private Sub OnCreateUserOperationCompleted(ByVal arg As Object)
            If (Not (Me.CreateUserCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CreateUserCompleted(Me, New CreateUserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes no arguments and returns an array of SurveyInfo records.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/GetSurveys", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Function GetSurveys() As SurveyInfo()
            ' The cast passes Nothing through, so an answer without items may arrive as Nothing
            ' instead of an empty array.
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
            ' A zero-length argument array, plus the callback and the state.
            Me.InvokeAsync("GetSurveys", New Object(-1) {}, Me.GetSurveysOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetSurveysOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetSurveysCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSurveysCompleted(Me, New GetSurveysCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes no arguments and returns one String.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservices.DotNetNuke.com/PortalsOnServer", RequestNamespace:="http://webservices.DotNetNuke.com/", ResponseNamespace:="http://webservices.DotNetNuke.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("IWebAuthendicationHeaderValue")>  _
        Public Function PortalsOnServer() As String
            ' The String is returned unparsed, as the server sent it.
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
            ' The last asynchronous starter. It follows the same lazy delegate setup as all the
            ' others.
            Me.InvokeAsync("PortalsOnServer", New Object(-1) {}, Me.PortalsOnServerOperationCompleted, userState)
        End Sub
        
        Private Sub OnPortalsOnServerOperationCompleted(ByVal arg As Object)
            If (Not (Me.PortalsOnServerCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent PortalsOnServerCompleted(Me, New PortalsOnServerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The base method is not public, so this shadow exposes it. It cancels only the pending
        ''' call started with the same userState. That call's handler then sees Cancelled as True
        ''' instead of a result.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Passing Nothing refers to a pending call started through one of the shorter
            ' overloads, because those pass Nothing as their state.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides whether an address counts as local for the Url setter's credential rule: it must
        ''' be an absolute URI whose host is localhost, compared without regard to case, and whose
        ''' port is 1024 or higher.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Is compares references, so only Nothing or the String.Empty instance itself returns
            ' False here. Any other string, including an empty string built at run time, goes on
            ' to New Uri and must parse as an absolute URI.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                ' Returning False for a missing address means the Url setter's first test fails
                ' whenever the current base address is Nothing, so the credential branch is
                ' skipped.
                Return false
            End If
            ' A relative or malformed address makes this constructor throw UriFormatException.
            ' Because the Url setter calls this function, the exception escapes from the setter
            ' and leaves the old address in place.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Both tests must pass: a high port alone, or the host name alone, is not enough to
            ' count as local.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                ' Example: host LOCALHOST at port 8080 passes both tests and gives True. Host
                ' localhost with no port in the address gets the scheme's default port from Uri,
                ' 80 for http, so it fails the port test and gives False.
                Return true
            End If
            ' Any other host, such as a numeric loopback address, ends here as False even at a
            ' high port, because the comparison checks only the one host name.
            Return false
        End Function
    End Class
    
End Namespace
