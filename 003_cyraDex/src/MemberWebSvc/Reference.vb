Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace MemberWebSvc
    
    ''' <summary>
    ''' SOAP client for Service1. Each remote operation has four parts: a blocking function, two
    ''' Async overloads, a private completion callback, and a public Completed event. The binding
    ''' name and namespace in this attribute must match the service's binding, or the messages will
    ''' not match what the server expects. DesignerCategory "code" makes Visual Studio open the file
    ''' as code instead of in the component designer. DebuggerStepThrough makes the debugger step
    ''' over these members instead of into them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="Service1Soap", [Namespace]:="http://tempuri.org/")>  _
    Public Class Service1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' One completion delegate per operation. Each stays Nothing until its Async method is
        ''' first called, then the same instance is reused for every later call. It hands the base
        ''' class's completion to the matching On...OperationCompleted method.
        ''' </summary>
        Private HelloWorldOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Holds the callback for ExeNeedUpdateAsync. It points at the private completion method,
        ''' not at any handler, and is never cleared. Handlers added to or removed from
        ''' ExeNeedUpdateCompleted after a call starts still count, because the check for handlers
        ''' happens when the reply arrives, not when the call starts.
        ''' </summary>
        Private ExeNeedUpdateOperationCompleted As System.Threading.SendOrPostCallback
        
        Private MMRegisterNewUserOperationCompleted As System.Threading.SendOrPostCallback
        
        Private MMMchtTrnRcpOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RecvSMSOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RegisterNewAgentOperationCompleted As System.Threading.SendOrPostCallback
        
        Private MMRegisterLoginOperationCompleted As System.Threading.SendOrPostCallback
        
        Private MMRegisterConfirmCodeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private MMScanQRCodeOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Separate from the MMScanQRCode callback above. Each operation keeps its own callback, so
        ''' a reply to MMScanQRCode_1Async raises only MMScanQRCode_1Completed and never
        ''' MMScanQRCodeCompleted, even though both operations send a QR code and location values.
        ''' </summary>
        Private MMScanQRCode_1OperationCompleted As System.Threading.SendOrPostCallback
        
        Private MMGetMchtListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private MMGetMchtMbPtRdmPsvOperationCompleted As System.Threading.SendOrPostCallback
        
        Private MMGetMchtRedimListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private MMGetMemberInfoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private MMGetMchtInfoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private MMMchtRdmInfoSetPictureOperationCompleted As System.Threading.SendOrPostCallback
        
        Private MMApplyMbPtPsvOperationCompleted As System.Threading.SendOrPostCallback
        
        Private MMRegisterForgetPasswordOperationCompleted As System.Threading.SendOrPostCallback
        
        Private MMRegPushIDOperationCompleted As System.Threading.SendOrPostCallback
        
        Private MMMchtSendPushMsgOperationCompleted As System.Threading.SendOrPostCallback
        
        Private MMGetMchtPushMsgOperationCompleted As System.Threading.SendOrPostCallback
        
        Private MMDeleteMbPtPsvOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' One of six callbacks here whose operation returns a DataSet. The others belong to
        ''' MMMchtGetRdmPsvList, MMMchtGetMbList, MMMchtGetRdmPsvListByCode,
        ''' MMGetMchtMbPtRdmPsvLastTns and MMRdmInfoGetList. All other operations return String,
        ''' apart from ExeNeedUpdate with Boolean and SetSMSSend with Object.
        ''' </summary>
        Private MMMchtGetMbPtTrnListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private MMMchtGetRdmPsvListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private MMMchtGetMbListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private MMMchtGetRdmPsvListByCodeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private MMMbPtPsvLockOperationCompleted As System.Threading.SendOrPostCallback
        
        Private MMMbPtPsvSetTrnOperationCompleted As System.Threading.SendOrPostCallback
        
        Private MMMbPtPsvResetTrnOperationCompleted As System.Threading.SendOrPostCallback
        
        Private MMGetMchtMbPtRdmPsvLastTnsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private MMRdmInfoGetListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private MMMchtRdmInfoSetOperationCompleted As System.Threading.SendOrPostCallback
        
        Private MMRdmInfoDeleteOperationCompleted As System.Threading.SendOrPostCallback
        
        Private MMUpdateProfileOperationCompleted As System.Threading.SendOrPostCallback
        
        Private MMMchtMbBlockOperationCompleted As System.Threading.SendOrPostCallback
        
        Private MMMchtMbBlockByIDOperationCompleted As System.Threading.SendOrPostCallback
        
        Private MMActivationOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetSMSSendingListOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for SetSMSSend, the only operation in this class declared to return Object. Its
        ''' completion therefore hands the handler a result of whatever runtime type the serializer
        ''' produced.
        ''' </summary>
        Private SetSMSSendOperationCompleted As System.Threading.SendOrPostCallback
        
        Private MMGetLocMbOperationCompleted As System.Threading.SendOrPostCallback
        
        Private QuarivelGetTabloidImgListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private QuarivelDrabebexGetTabloidImgListXmlOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AxisGetExecVersionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private LogStringOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Testing's callback is the last of the per-operation fields. The credential flag below is
        ''' the only other field written out in this class. The events add their own hidden backing
        ''' fields.
        ''' </summary>
        Private TestingOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once a caller has assigned UseDefaultCredentials, or once the constructor has found
        ''' a non-local starting address. While it is False, moving Url from a local to a non-local
        ''' address turns default credentials off.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Takes no arguments. To aim a new instance at another address, set Url after
        ''' construction, which runs the shadowed setter and its credential rule. This constructor
        ''' changes only Url and credentials. Other base settings, such as Timeout and Credentials,
        ''' keep the base class defaults.
        ''' </summary>
        Public Sub New()
            ' The base constructor runs first, so the base Url already has its initial value when
            ' the settings address is assigned below.
            MyBase.New
            ' The address is read from the settings once, here. Changing the setting later does
            ' not move an instance that already exists. This goes through the shadowed Url setter
            ' while the flag still has its default False. The old base address is not local at
            ' that point, so that setter changes nothing about credentials.
            Me.Url = My.MySettings.Default.mPosBack_localhost_Service1
            ' IsLocalFileSystemWebService parses the address with System.Uri, so a malformed or
            ' relative address in the settings makes this constructor throw.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' Example: with a settings address of localhost on port 8080, this branch runs and
                ' the instance starts with default credentials on. With localhost on port 80 the
                ' port test in IsLocalFileSystemWebService fails, so the Else branch runs and
                ' credentials keep the base default.
                Me.UseDefaultCredentials = true
                ' This line must stay after the one above it. The shadowed UseDefaultCredentials
                ' setter marks credentials as chosen by the caller, and this line clears that
                ' mark. Without it, a later change of Url to a remote host would keep default
                ' credentials on, because the Url setter only turns them off while this flag is
                ' False.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a non-local starting address the flag is set True even though no caller
                ' chose anything. From then on the Url setter never changes UseDefaultCredentials
                ' on this instance, so it keeps the base class value unless a caller assigns it.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows hides the base member rather than overriding it. Code that holds this object
        ''' through a SoapHttpClientProtocol or WebClientProtocol reference and sets Url there skips
        ''' the credential handling below.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                ' Reading has no side effects. Only assignment goes through the credential rule in
                ' the setter, and the getter returns whatever the base class reports for its
                ' stored address.
                Return MyBase.Url
            End Get
            Set
                ' MyBase.Url is read here, before the assignment at the end of this setter
                ' replaces it. If the order were swapped, the old address would be the new one and
                ' the first test could not describe the move. All three tests must hold: the old
                ' address was local, credentials were only turned on by the constructor, and the
                ' new address is not local. Example: moving from localhost on port 8080 to a
                ' remote host turns default credentials off. Moving from localhost port 8080 to
                ' localhost port 9090 leaves them on.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' This writes the base property, not the shadowed one, so
                    ' useDefaultCredentialsSetExplicitly stays False. The instance still counts as
                    ' one where the caller never chose credentials.
                    MyBase.UseDefaultCredentials = false
                End If
                ' If parsing the new value throws in the third test, this line is never reached,
                ' so the old address and the credential setting both stay as they were. Example:
                ' old address localhost on port 8080, flag False, new value a relative path. The
                ' third test throws and nothing changes. When the first test fails, the new value
                ' is not parsed here and goes straight to the base setter.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Also Shadows. A caller that sets UseDefaultCredentials through a base-class reference
        ''' does not set useDefaultCredentialsSetExplicitly, so a later Url change can still turn
        ''' the credentials off.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                ' Reports the base value, which may have been set through this property, by the
                ' constructor, by the Url setter turning it off, or through a base-class reference
                ' that bypasses the flag.
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' Trace: start at localhost on port 8080, so credentials are on and the flag is
                ' False. Assigning True here leaves the base value True and makes the flag True.
                ' Setting Url to a remote host then fails the second test in the Url setter, so
                ' default credentials stay on for that remote host.
                MyBase.UseDefaultCredentials = value
                ' Any assignment counts as the caller's choice, even one that repeats the current
                ' value. After it, the Url setter leaves credentials alone for the life of this
                ' object.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Every Completed event is shared by all pending calls of its operation. Handlers tell
        ''' calls apart only by UserState. When the call was started on a thread with a
        ''' synchronization context, such as the Windows Forms UI thread, the handler runs on that
        ''' thread.
        ''' </summary>
        Public Event HelloWorldCompleted As HelloWorldCompletedEventHandler
        
        ''' <summary>
        ''' The only event whose operation returns a Boolean. The Results array handed to its args
        ''' holds the value that the blocking ExeNeedUpdate would cast to Boolean. A False there can
        ''' mean a real False or an empty reply.
        ''' </summary>
        Public Event ExeNeedUpdateCompleted As ExeNeedUpdateCompletedEventHandler
        
        Public Event MMRegisterNewUserCompleted As MMRegisterNewUserCompletedEventHandler
        
        Public Event MMMchtTrnRcpCompleted As MMMchtTrnRcpCompletedEventHandler
        
        Public Event RecvSMSCompleted As RecvSMSCompletedEventHandler
        
        Public Event RegisterNewAgentCompleted As RegisterNewAgentCompletedEventHandler
        
        Public Event MMRegisterLoginCompleted As MMRegisterLoginCompletedEventHandler
        
        Public Event MMRegisterConfirmCodeCompleted As MMRegisterConfirmCodeCompletedEventHandler
        
        Public Event MMScanQRCodeCompleted As MMScanQRCodeCompletedEventHandler
        
        Public Event MMScanQRCode_1Completed As MMScanQRCode_1CompletedEventHandler
        
        Public Event MMGetMchtListCompleted As MMGetMchtListCompletedEventHandler
        
        Public Event MMGetMchtMbPtRdmPsvCompleted As MMGetMchtMbPtRdmPsvCompletedEventHandler
        
        Public Event MMGetMchtRedimListCompleted As MMGetMchtRedimListCompletedEventHandler
        
        Public Event MMGetMemberInfoCompleted As MMGetMemberInfoCompletedEventHandler
        
        Public Event MMGetMchtInfoCompleted As MMGetMchtInfoCompletedEventHandler
        
        Public Event MMMchtRdmInfoSetPictureCompleted As MMMchtRdmInfoSetPictureCompletedEventHandler
        
        Public Event MMApplyMbPtPsvCompleted As MMApplyMbPtPsvCompletedEventHandler
        
        Public Event MMRegisterForgetPasswordCompleted As MMRegisterForgetPasswordCompletedEventHandler
        
        Public Event MMRegPushIDCompleted As MMRegPushIDCompletedEventHandler
        
        Public Event MMMchtSendPushMsgCompleted As MMMchtSendPushMsgCompletedEventHandler
        
        Public Event MMGetMchtPushMsgCompleted As MMGetMchtPushMsgCompletedEventHandler
        
        Public Event MMDeleteMbPtPsvCompleted As MMDeleteMbPtPsvCompletedEventHandler
        
        ''' <summary>
        ''' Raised for MMMchtGetMbPtTrnListAsync. As with the other DataSet operations, a reply
        ''' without a value leaves Nothing in the result position, so a handler should check Error,
        ''' then Cancelled, then Nothing before it reads any tables.
        ''' </summary>
        Public Event MMMchtGetMbPtTrnListCompleted As MMMchtGetMbPtTrnListCompletedEventHandler
        
        Public Event MMMchtGetRdmPsvListCompleted As MMMchtGetRdmPsvListCompletedEventHandler
        
        Public Event MMMchtGetMbListCompleted As MMMchtGetMbListCompletedEventHandler
        
        Public Event MMMchtGetRdmPsvListByCodeCompleted As MMMchtGetRdmPsvListByCodeCompletedEventHandler
        
        Public Event MMMbPtPsvLockCompleted As MMMbPtPsvLockCompletedEventHandler
        
        Public Event MMMbPtPsvSetTrnCompleted As MMMbPtPsvSetTrnCompletedEventHandler
        
        Public Event MMMbPtPsvResetTrnCompleted As MMMbPtPsvResetTrnCompletedEventHandler
        
        Public Event MMGetMchtMbPtRdmPsvLastTnsCompleted As MMGetMchtMbPtRdmPsvLastTnsCompletedEventHandler
        
        Public Event MMRdmInfoGetListCompleted As MMRdmInfoGetListCompletedEventHandler
        
        Public Event MMMchtRdmInfoSetCompleted As MMMchtRdmInfoSetCompletedEventHandler
        
        Public Event MMRdmInfoDeleteCompleted As MMRdmInfoDeleteCompletedEventHandler
        
        Public Event MMUpdateProfileCompleted As MMUpdateProfileCompletedEventHandler
        
        Public Event MMMchtMbBlockCompleted As MMMchtMbBlockCompletedEventHandler
        
        Public Event MMMchtMbBlockByIDCompleted As MMMchtMbBlockByIDCompletedEventHandler
        
        Public Event MMActivationCompleted As MMActivationCompletedEventHandler
        
        Public Event GetSMSSendingListCompleted As GetSMSSendingListCompletedEventHandler
        
        ''' <summary>
        ''' SetSMSSend is declared to return Object, so the value a handler gets from this event has
        ''' no fixed type. The handler must test the runtime type before converting it.
        ''' </summary>
        Public Event SetSMSSendCompleted As SetSMSSendCompletedEventHandler
        
        Public Event MMGetLocMbCompleted As MMGetLocMbCompletedEventHandler
        
        Public Event QuarivelGetTabloidImgListCompleted As QuarivelGetTabloidImgListCompletedEventHandler
        
        Public Event QuarivelDrabebexGetTabloidImgListXmlCompleted As QuarivelDrabebexGetTabloidImgListXmlCompletedEventHandler
        
        Public Event AxisGetExecVersionCompleted As AxisGetExecVersionCompletedEventHandler
        
        ''' <summary>
        ''' A LogStringAsync caller that only wants the message sent can leave this event unhandled.
        ''' The completion method then builds no args and raises nothing.
        ''' </summary>
        Public Event LogStringCompleted As LogStringCompletedEventHandler
        
        ''' <summary>
        ''' Last of the Completed events. Each one is raised only by its own private completion
        ''' method, so subscribing to one never delivers results of another operation.
        ''' </summary>
        Public Event TestingCompleted As TestingCompletedEventHandler
        
        ''' <summary>
        ''' The action string, the request and response namespaces, Literal use and Wrapped style
        ''' together fix the XML sent and expected. They must match the server's operation. With
        ''' Wrapped style the parameters become child elements of an element named after the
        ''' operation. With Literal use their element names come from the VB parameter names, so
        ''' renaming a parameter changes the message.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/HelloWorld", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function HelloWorld() As String
            ' Invoke looks up the method to serialize by this name string, so it must equal the
            ' function's own name. New Object(-1) {} is an array of length zero, so the request
            ' carries no parameters. Invoke throws SoapException when the server returns a fault
            ' and WebException on transport failure or timeout.
            Dim results() As Object = Me.Invoke("HelloWorld", New Object(-1) {})
            ' Index 0 holds the single return value. If the response has no value, CType of
            ' Nothing to String gives Nothing.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as userState. Calls started this way all carry the same state, so a
        ''' HelloWorldCompleted handler cannot tell them apart.
        ''' </summary>
        Public Overloads Sub HelloWorldAsync()
            ' The request sent is the same as from the one-argument form, because userState never
            ' goes on the wire. This overload only spares callers from passing a state object.
            Me.HelloWorldAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Returns at once without waiting. The result arrives later through HelloWorldCompleted.
        ''' userState is handed back unchanged in the event args and is the key CancelAsync uses, so
        ''' concurrent calls need distinct objects.
        ''' </summary>
        Public Overloads Sub HelloWorldAsync(ByVal userState As Object)
            ' The delegate is created only on the first asynchronous call and reused for later
            ' ones.
            If (Me.HelloWorldOperationCompleted Is Nothing) Then
                ' The delegate holds a reference to this instance, so the completion always runs
                ' OnHelloWorldOperationCompleted on the same proxy that started the call, and
                ' raises that proxy's event.
                Me.HelloWorldOperationCompleted = AddressOf Me.OnHelloWorldOperationCompleted
            End If
            ' Same operation name and the same empty argument list as the blocking HelloWorld, so
            ' both forms send the same request. Only the way the reply is delivered differs.
            Me.InvokeAsync("HelloWorld", New Object(-1) {}, Me.HelloWorldOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' arg is the InvokeCompletedEventArgs built by the base class. HelloWorldCompletedEvent is
        ''' the backing field VB creates for the event. When no handler is attached, the result and
        ''' any error are dropped without notice. Error and Cancelled are passed on to the handler,
        ''' not thrown here.
        ''' </summary>
        Private Sub OnHelloWorldOperationCompleted(ByVal arg As Object)
            ' In VB, Is binds more tightly than Not, so this reads as Not ((field) Is Nothing), a
            ' test that at least one handler is attached. RaiseEvent already does nothing when the
            ' backing field is Nothing. This test mainly saves the cast and the args allocation
            ' when nobody listens.
            If (Not (Me.HelloWorldCompletedEvent) Is Nothing) Then
                ' CType throws InvalidCastException if arg is any other type. The base class
                ' passes an InvokeCompletedEventArgs to callbacks registered through InvokeAsync,
                ' and every completion method in this class relies on that.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' All four values go through unchanged and none is inspected here. A SOAP fault or
                ' a timeout reaches the handler as the Error value, not as an exception thrown on
                ' the thread that runs this method.
                RaiseEvent HelloWorldCompleted(Me, New HelloWorldCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' ExeNeedUpdate sends five values in this order: an Integer, then four strings. It returns
        ''' a Boolean.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ExeNeedUpdate", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ExeNeedUpdate(ByVal ProjType As Integer, ByVal szMchtCode As String, ByVal szVer As String, ByVal szCompName As String, ByVal szCompAddr As String) As Boolean
            ' The array order must match the parameter order above. Each value is serialized under
            ' the element name of the parameter at the same position in the method's parameter
            ' list, so reordering the array without reordering the parameters sends values under
            ' the wrong names.
            Dim results() As Object = Me.Invoke("ExeNeedUpdate", New Object() {ProjType, szMchtCode, szVer, szCompName, szCompAddr})
            ' CType of Nothing to Boolean gives False, so a response without a value reads as
            ' False.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Forwards all five values unchanged. ProjType stays an Integer until the six-argument
        ''' form boxes it into the Object array.
        ''' </summary>
        Public Overloads Sub ExeNeedUpdateAsync(ByVal ProjType As Integer, ByVal szMchtCode As String, ByVal szVer As String, ByVal szCompName As String, ByVal szCompAddr As String)
            Me.ExeNeedUpdateAsync(ProjType, szMchtCode, szVer, szCompName, szCompAddr, Nothing)
        End Sub
        
        ''' <summary>
        ''' The six-argument form. The five-argument overload above forwards here with Nothing as
        ''' userState.
        ''' </summary>
        Public Overloads Sub ExeNeedUpdateAsync(ByVal ProjType As Integer, ByVal szMchtCode As String, ByVal szVer As String, ByVal szCompName As String, ByVal szCompAddr As String, ByVal userState As Object)
            ' The test runs on every call, but a delegate is created only once. Without the test,
            ' each call would build a new delegate. Completions would still work the same way, but
            ' each call would allocate one.
            If (Me.ExeNeedUpdateOperationCompleted Is Nothing) Then
                Me.ExeNeedUpdateOperationCompleted = AddressOf Me.OnExeNeedUpdateOperationCompleted
            End If
            ' Example: ExeNeedUpdateAsync(2, code, ver, name, addr, token) builds the array {2,
            ' code, ver, name, addr}, with 2 boxed as an Integer at index 0. The token is kept on
            ' the client and handed back as UserState. It is never sent.
            Me.InvokeAsync("ExeNeedUpdate", New Object() {ProjType, szMchtCode, szVer, szCompName, szCompAddr}, Me.ExeNeedUpdateOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The Boolean result reaches the handler through ExeNeedUpdateCompletedEventArgs. If no
        ''' handler is attached, the update check result is discarded.
        ''' </summary>
        Private Sub OnExeNeedUpdateOperationCompleted(ByVal arg As Object)
            ' Checked when the reply arrives, not when the call starts. A handler attached after
            ' ExeNeedUpdateAsync returns, but before the reply comes back, still receives this
            ' result.
            If (Not (Me.ExeNeedUpdateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error and Cancelled are passed beside Results so the handler can tell a real
                ' False from a call that failed or was cancelled. The Boolean slot alone cannot
                ' show that difference.
                RaiseEvent ExeNeedUpdateCompleted(Me, New ExeNeedUpdateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends seven strings: version, phone number, device name, password, and three location
        ''' values. All are passed through as given, with no checks here. The reply is a single
        ''' string whose content this client does not interpret.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/MMRegisterNewUser", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MMRegisterNewUser(ByVal szVersion As String, ByVal szPhoneNumber As String, ByVal szDevName As String, ByVal szPassword As String, ByVal szlocationx As String, ByVal szlocationy As String, ByVal szlocationAccuracy As String) As String
            ' The location values are text. The server receives exactly the characters given, so a
            ' number formatted under a culture that writes a decimal comma arrives as 1,5 rather
            ' than 1.5.
            Dim results() As Object = Me.Invoke("MMRegisterNewUser", New Object() {szVersion, szPhoneNumber, szDevName, szPassword, szlocationx, szlocationy, szlocationAccuracy})
            ' CType to String gives Nothing when the reply has no value. VB's = comparison with an
            ' empty string treats Nothing as empty, but calling a member such as Length or Split
            ' on the reply throws unless Nothing is tested first.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' The seven values forward in the same order. All seven are String, so a caller who swaps
        ''' two of them, such as the password and the device name, gets no compile error and sends
        ''' them under each other's element names.
        ''' </summary>
        Public Overloads Sub MMRegisterNewUserAsync(ByVal szVersion As String, ByVal szPhoneNumber As String, ByVal szDevName As String, ByVal szPassword As String, ByVal szlocationx As String, ByVal szlocationy As String, ByVal szlocationAccuracy As String)
            Me.MMRegisterNewUserAsync(szVersion, szPhoneNumber, szDevName, szPassword, szlocationx, szlocationy, szlocationAccuracy, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same seven values as the blocking form, in the same order, plus userState.
        ''' </summary>
        Public Overloads Sub MMRegisterNewUserAsync(ByVal szVersion As String, ByVal szPhoneNumber As String, ByVal szDevName As String, ByVal szPassword As String, ByVal szlocationx As String, ByVal szlocationy As String, ByVal szlocationAccuracy As String, ByVal userState As Object)
            If (Me.MMRegisterNewUserOperationCompleted Is Nothing) Then
                Me.MMRegisterNewUserOperationCompleted = AddressOf Me.OnMMRegisterNewUserOperationCompleted
            End If
            ' szPassword travels in this array and then in the SOAP body as element text. This
            ' class neither hashes nor encrypts it. Whether the body is encrypted in transit
            ' depends on the scheme of the Url, for example https.
            Me.InvokeAsync("MMRegisterNewUser", New Object() {szVersion, szPhoneNumber, szDevName, szPassword, szlocationx, szlocationy, szlocationAccuracy}, Me.MMRegisterNewUserOperationCompleted, userState)
        End Sub
        
        Private Sub OnMMRegisterNewUserOperationCompleted(ByVal arg As Object)
            If (Not (Me.MMRegisterNewUserCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The args carry the reply string without interpreting it. Any meaning inside the
                ' text is for the handler to parse, as with the blocking form.
                RaiseEvent MMRegisterNewUserCompleted(Me, New MMRegisterNewUserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends version, code, hash, key and data strings for MMMchtTrnRcp. None are checked or
        ''' encoded here beyond normal XML escaping by the serializer.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/MMMchtTrnRcp", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MMMchtTrnRcp(ByVal szVersion As String, ByVal szMchtCode As String, ByVal mchtHWHash As String, ByVal mchttrnrcpKey As String, ByVal mchttrnrcpData As String) As String
            ' mchttrnrcpData may be long. Like every argument, it is held whole in this array and
            ' written into one request, so the base class Timeout covers sending it and waiting
            ' for the reply.
            Dim results() As Object = Me.Invoke("MMMchtTrnRcp", New Object() {szVersion, szMchtCode, mchtHWHash, mchttrnrcpKey, mchttrnrcpData})
            ' An empty element in the reply deserializes as an empty string. A missing value gives
            ' Nothing. Callers that treat these cases differently must test for both.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub MMMchtTrnRcpAsync(ByVal szVersion As String, ByVal szMchtCode As String, ByVal mchtHWHash As String, ByVal mchttrnrcpKey As String, ByVal mchttrnrcpData As String)
            Me.MMMchtTrnRcpAsync(szVersion, szMchtCode, mchtHWHash, mchttrnrcpKey, mchttrnrcpData, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState is only carried back to the handler. It is not sent to the server.
        ''' </summary>
        Public Overloads Sub MMMchtTrnRcpAsync(ByVal szVersion As String, ByVal szMchtCode As String, ByVal mchtHWHash As String, ByVal mchttrnrcpKey As String, ByVal mchttrnrcpData As String, ByVal userState As Object)
            If (Me.MMMchtTrnRcpOperationCompleted Is Nothing) Then
                Me.MMMchtTrnRcpOperationCompleted = AddressOf Me.OnMMMchtTrnRcpOperationCompleted
            End If
            ' userState is not part of the array. Two calls with the same five strings but
            ' different userState objects send identical requests and are told apart only when
            ' their results come back.
            Me.InvokeAsync("MMMchtTrnRcp", New Object() {szVersion, szMchtCode, mchtHWHash, mchttrnrcpKey, mchttrnrcpData}, Me.MMMchtTrnRcpOperationCompleted, userState)
        End Sub
        
        Private Sub OnMMMchtTrnRcpOperationCompleted(ByVal arg As Object)
            If (Not (Me.MMMchtTrnRcpCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results holds the single reply string at index 0 when the call succeeded, the
                ' same value the blocking MMMchtTrnRcp returns.
                RaiseEvent MMMchtTrnRcpCompleted(Me, New MMMchtTrnRcpCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' RecvSMS takes three strings and returns a string. An empty or Nothing message is passed
        ''' through as it is.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/RecvSMS", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RecvSMS(ByVal szVersion As String, ByVal szReceiver As String, ByVal szMsg As String) As String
            Dim results() As Object = Me.Invoke("RecvSMS", New Object() {szVersion, szReceiver, szMsg})
            ' Invoke throws on a SOAP fault or a transport failure, so this line runs only when a
            ' reply was deserialized. Any other outcome the server reports arrives as text in this
            ' string.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub RecvSMSAsync(ByVal szVersion As String, ByVal szReceiver As String, ByVal szMsg As String)
            Me.RecvSMSAsync(szVersion, szReceiver, szMsg, Nothing)
        End Sub
        
        Public Overloads Sub RecvSMSAsync(ByVal szVersion As String, ByVal szReceiver As String, ByVal szMsg As String, ByVal userState As Object)
            If (Me.RecvSMSOperationCompleted Is Nothing) Then
                Me.RecvSMSOperationCompleted = AddressOf Me.OnRecvSMSOperationCompleted
            End If
            ' szReceiver sits at index 1 and szMsg at index 2, matching the parameter list of the
            ' blocking RecvSMS, so both forms send the same elements for the same arguments.
            Me.InvokeAsync("RecvSMS", New Object() {szVersion, szReceiver, szMsg}, Me.RecvSMSOperationCompleted, userState)
        End Sub
        
        Private Sub OnRecvSMSOperationCompleted(ByVal arg As Object)
            If (Not (Me.RecvSMSCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RecvSMSCompleted(Me, New RecvSMSCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' RegisterNewAgent sends five strings in this order: version, receiver, password, parent
        ''' phone number, agent phone number. Swapping the two phone-number arguments at a call site
        ''' is not caught here, because both are plain strings.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/RegisterNewAgent", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RegisterNewAgent(ByVal szVersion As String, ByVal szReceiver As String, ByVal szPassword As String, ByVal szParentPhoneNum As String, ByVal szAgnPhoneNum As String) As String
            ' Example: RegisterNewAgent(v, r, p, parentPhone, agentPhone) sends parentPhone as the
            ' fourth element, under the name szParentPhoneNum, and agentPhone as the fifth, under
            ' szAgnPhoneNum.
            Dim results() As Object = Me.Invoke("RegisterNewAgent", New Object() {szVersion, szReceiver, szPassword, szParentPhoneNum, szAgnPhoneNum})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub RegisterNewAgentAsync(ByVal szVersion As String, ByVal szReceiver As String, ByVal szPassword As String, ByVal szParentPhoneNum As String, ByVal szAgnPhoneNum As String)
            Me.RegisterNewAgentAsync(szVersion, szReceiver, szPassword, szParentPhoneNum, szAgnPhoneNum, Nothing)
        End Sub
        
        Public Overloads Sub RegisterNewAgentAsync(ByVal szVersion As String, ByVal szReceiver As String, ByVal szPassword As String, ByVal szParentPhoneNum As String, ByVal szAgnPhoneNum As String, ByVal userState As Object)
            If (Me.RegisterNewAgentOperationCompleted Is Nothing) Then
                Me.RegisterNewAgentOperationCompleted = AddressOf Me.OnRegisterNewAgentOperationCompleted
            End If
            ' Same five-entry array as the blocking form, so blocking and asynchronous calls with
            ' equal arguments send the same message.
            Me.InvokeAsync("RegisterNewAgent", New Object() {szVersion, szReceiver, szPassword, szParentPhoneNum, szAgnPhoneNum}, Me.RegisterNewAgentOperationCompleted, userState)
        End Sub
        
        Private Sub OnRegisterNewAgentOperationCompleted(ByVal arg As Object)
            ' If the last handler was removed before the reply arrived, this test fails and the
            ' reply is dropped. The call was still made and may already have taken effect on the
            ' server.
            If (Not (Me.RegisterNewAgentCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RegisterNewAgentCompleted(Me, New RegisterNewAgentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' MMRegisterLogin has the same seven parameters in the same order as MMRegisterNewUser.
        ''' Only the operation name and action differ, so a call sent to the wrong one is still
        ''' well-formed and the server decides what happens.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/MMRegisterLogin", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MMRegisterLogin(ByVal szVersion As String, ByVal szPhoneNumber As String, ByVal szDevName As String, ByVal szPassword As String, ByVal szlocationx As String, ByVal szlocationy As String, ByVal szlocationAccuracy As String) As String
            ' The array has the same shape as MMRegisterNewUser's. Only the first argument to
            ' Invoke differs, and that name picks the method whose attribute sets the SOAP action
            ' and whose name sets the wrapper element.
            Dim results() As Object = Me.Invoke("MMRegisterLogin", New Object() {szVersion, szPhoneNumber, szDevName, szPassword, szlocationx, szlocationy, szlocationAccuracy})
            ' Only a SOAP fault or a transport failure becomes an exception here. Any other result
            ' the server reports, including a refusal, comes back as ordinary text in this string.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub MMRegisterLoginAsync(ByVal szVersion As String, ByVal szPhoneNumber As String, ByVal szDevName As String, ByVal szPassword As String, ByVal szlocationx As String, ByVal szlocationy As String, ByVal szlocationAccuracy As String)
            Me.MMRegisterLoginAsync(szVersion, szPhoneNumber, szDevName, szPassword, szlocationx, szlocationy, szlocationAccuracy, Nothing)
        End Sub
        
        Public Overloads Sub MMRegisterLoginAsync(ByVal szVersion As String, ByVal szPhoneNumber As String, ByVal szDevName As String, ByVal szPassword As String, ByVal szlocationx As String, ByVal szlocationy As String, ByVal szlocationAccuracy As String, ByVal userState As Object)
            If (Me.MMRegisterLoginOperationCompleted Is Nothing) Then
                Me.MMRegisterLoginOperationCompleted = AddressOf Me.OnMMRegisterLoginOperationCompleted
            End If
            ' szPassword sits at index 3, after the phone number and device name, just as in
            ' MMRegisterNewUserAsync.
            Me.InvokeAsync("MMRegisterLogin", New Object() {szVersion, szPhoneNumber, szDevName, szPassword, szlocationx, szlocationy, szlocationAccuracy}, Me.MMRegisterLoginOperationCompleted, userState)
        End Sub
        
        Private Sub OnMMRegisterLoginOperationCompleted(ByVal arg As Object)
            If (Not (Me.MMRegisterLoginCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent MMRegisterLoginCompleted(Me, New MMRegisterLoginCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' MMRegisterConfirmCode puts the device name before the code, and the phone number comes
        ''' last. This order differs from MMRegisterLogin, which puts the phone number before the
        ''' device name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/MMRegisterConfirmCode", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MMRegisterConfirmCode(ByVal szVersion As String, ByVal szDevName As String, ByVal szRegCode As String, ByVal szPhoneNum As String) As String
            ' Example: MMRegisterConfirmCode(v, dev, code, phone) sends four elements in that
            ' order. Passing arguments in MMRegisterLogin's order, with the phone before the
            ' device, would put the phone number under the szDevName element.
            Dim results() As Object = Me.Invoke("MMRegisterConfirmCode", New Object() {szVersion, szDevName, szRegCode, szPhoneNum})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwarding keeps the device, code and phone order intact, so the asynchronous request
        ''' matches the blocking one.
        ''' </summary>
        Public Overloads Sub MMRegisterConfirmCodeAsync(ByVal szVersion As String, ByVal szDevName As String, ByVal szRegCode As String, ByVal szPhoneNum As String)
            Me.MMRegisterConfirmCodeAsync(szVersion, szDevName, szRegCode, szPhoneNum, Nothing)
        End Sub
        
        Public Overloads Sub MMRegisterConfirmCodeAsync(ByVal szVersion As String, ByVal szDevName As String, ByVal szRegCode As String, ByVal szPhoneNum As String, ByVal userState As Object)
            If (Me.MMRegisterConfirmCodeOperationCompleted Is Nothing) Then
                Me.MMRegisterConfirmCodeOperationCompleted = AddressOf Me.OnMMRegisterConfirmCodeOperationCompleted
            End If
            Me.InvokeAsync("MMRegisterConfirmCode", New Object() {szVersion, szDevName, szRegCode, szPhoneNum}, Me.MMRegisterConfirmCodeOperationCompleted, userState)
        End Sub
        
        Private Sub OnMMRegisterConfirmCodeOperationCompleted(ByVal arg As Object)
            If (Not (Me.MMRegisterConfirmCodeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent MMRegisterConfirmCodeCompleted(Me, New MMRegisterConfirmCodeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' MMScanQRCode sends seven strings. The QR code text goes third, after version and device
        ''' name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/MMScanQRCode", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MMScanQRCode(ByVal szVersion As String, ByVal szDevName As String, ByVal szQRCode As String, ByVal szPhoneNum As String, ByVal szlocationx As String, ByVal szlocationy As String, ByVal szlocationAccuracy As String) As String
            ' szQRCode is the scanned text at index 2. The phone number is index 3, and the
            ' location strings fill indices 4 to 6.
            Dim results() As Object = Me.Invoke("MMScanQRCode", New Object() {szVersion, szDevName, szQRCode, szPhoneNum, szlocationx, szlocationy, szlocationAccuracy})
            ' A reply carrying XML or other structured text still arrives as one string. Nothing
            ' here parses it.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub MMScanQRCodeAsync(ByVal szVersion As String, ByVal szDevName As String, ByVal szQRCode As String, ByVal szPhoneNum As String, ByVal szlocationx As String, ByVal szlocationy As String, ByVal szlocationAccuracy As String)
            Me.MMScanQRCodeAsync(szVersion, szDevName, szQRCode, szPhoneNum, szlocationx, szlocationy, szlocationAccuracy, Nothing)
        End Sub
        
        Public Overloads Sub MMScanQRCodeAsync(ByVal szVersion As String, ByVal szDevName As String, ByVal szQRCode As String, ByVal szPhoneNum As String, ByVal szlocationx As String, ByVal szlocationy As String, ByVal szlocationAccuracy As String, ByVal userState As Object)
            If (Me.MMScanQRCodeOperationCompleted Is Nothing) Then
                Me.MMScanQRCodeOperationCompleted = AddressOf Me.OnMMScanQRCodeOperationCompleted
            End If
            ' Seven entries, the same as the blocking form. MMScanQRCode_1Async takes eight, so an
            ' argument list copied between the two needs szType added or removed.
            Me.InvokeAsync("MMScanQRCode", New Object() {szVersion, szDevName, szQRCode, szPhoneNum, szlocationx, szlocationy, szlocationAccuracy}, Me.MMScanQRCodeOperationCompleted, userState)
        End Sub
        
        Private Sub OnMMScanQRCodeOperationCompleted(ByVal arg As Object)
            If (Not (Me.MMScanQRCodeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent MMScanQRCodeCompleted(Me, New MMScanQRCodeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' MMScanQRCode_1 is a separate operation with its own action. It takes eight values:
        ''' szType sits between the phone number and the location values, so every later argument
        ''' moves one place compared with MMScanQRCode.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/MMScanQRCode_1", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MMScanQRCode_1(ByVal szVersion As String, ByVal szDevName As String, ByVal szQRCode As String, ByVal szPhoneNum As String, ByVal szType As String, ByVal szlocationx As String, ByVal szlocationy As String, ByVal szlocationAccuracy As String) As String
            ' Eight entries. szType must stay at index 4 to match the parameter list.
            Dim results() As Object = Me.Invoke("MMScanQRCode_1", New Object() {szVersion, szDevName, szQRCode, szPhoneNum, szType, szlocationx, szlocationy, szlocationAccuracy})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Eight operation values plus Nothing for userState, nine arguments in all for the
        ''' forwarded call.
        ''' </summary>
        Public Overloads Sub MMScanQRCode_1Async(ByVal szVersion As String, ByVal szDevName As String, ByVal szQRCode As String, ByVal szPhoneNum As String, ByVal szType As String, ByVal szlocationx As String, ByVal szlocationy As String, ByVal szlocationAccuracy As String)
            Me.MMScanQRCode_1Async(szVersion, szDevName, szQRCode, szPhoneNum, szType, szlocationx, szlocationy, szlocationAccuracy, Nothing)
        End Sub
        
        Public Overloads Sub MMScanQRCode_1Async(ByVal szVersion As String, ByVal szDevName As String, ByVal szQRCode As String, ByVal szPhoneNum As String, ByVal szType As String, ByVal szlocationx As String, ByVal szlocationy As String, ByVal szlocationAccuracy As String, ByVal userState As Object)
            If (Me.MMScanQRCode_1OperationCompleted Is Nothing) Then
                Me.MMScanQRCode_1OperationCompleted = AddressOf Me.OnMMScanQRCode_1OperationCompleted
            End If
            ' The name passed must stay MMScanQRCode_1, matching this class's method of that name,
            ' so the base class uses that method's eight parameters and its own action.
            Me.InvokeAsync("MMScanQRCode_1", New Object() {szVersion, szDevName, szQRCode, szPhoneNum, szType, szlocationx, szlocationy, szlocationAccuracy}, Me.MMScanQRCode_1OperationCompleted, userState)
        End Sub
        
        Private Sub OnMMScanQRCode_1OperationCompleted(ByVal arg As Object)
            If (Not (Me.MMScanQRCode_1CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent MMScanQRCode_1Completed(Me, New MMScanQRCode_1CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' MMGetMchtList takes two strings and returns one string. Any list structure inside that
        ''' string is left to the caller to parse.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/MMGetMchtList", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MMGetMchtList(ByVal szVersion As String, ByVal szPhoneNum As String) As String
            Dim results() As Object = Me.Invoke("MMGetMchtList", New Object() {szVersion, szPhoneNum})
            ' Any list the server encodes comes back as one string. An empty list and a missing
            ' reply can be told apart only as empty string versus Nothing.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub MMGetMchtListAsync(ByVal szVersion As String, ByVal szPhoneNum As String)
            Me.MMGetMchtListAsync(szVersion, szPhoneNum, Nothing)
        End Sub
        
        Public Overloads Sub MMGetMchtListAsync(ByVal szVersion As String, ByVal szPhoneNum As String, ByVal userState As Object)
            If (Me.MMGetMchtListOperationCompleted Is Nothing) Then
                Me.MMGetMchtListOperationCompleted = AddressOf Me.OnMMGetMchtListOperationCompleted
            End If
            ' userState is the third argument of this overload but is not part of the two-entry
            ' array, so the request holds only version and phone number.
            Me.InvokeAsync("MMGetMchtList", New Object() {szVersion, szPhoneNum}, Me.MMGetMchtListOperationCompleted, userState)
        End Sub
        
        Private Sub OnMMGetMchtListOperationCompleted(ByVal arg As Object)
            If (Not (Me.MMGetMchtListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent MMGetMchtListCompleted(Me, New MMGetMchtListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' MMGetMchtMbPtRdmPsv sends szMchtID before szPhoneNum. Some other operations, such as
        ''' MMGetLocMb, use the opposite order.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/MMGetMchtMbPtRdmPsv", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MMGetMchtMbPtRdmPsv(ByVal szVersion As String, ByVal szMchtID As String, ByVal szPhoneNum As String) As String
            ' Example: MMGetMchtMbPtRdmPsv(v, id, phone) sends id as the second element and phone
            ' as the third. Calling it with (v, phone, id), the order MMGetLocMb uses, makes the
            ' server read the phone number as the id.
            Dim results() As Object = Me.Invoke("MMGetMchtMbPtRdmPsv", New Object() {szVersion, szMchtID, szPhoneNum})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub MMGetMchtMbPtRdmPsvAsync(ByVal szVersion As String, ByVal szMchtID As String, ByVal szPhoneNum As String)
            Me.MMGetMchtMbPtRdmPsvAsync(szVersion, szMchtID, szPhoneNum, Nothing)
        End Sub
        
        Public Overloads Sub MMGetMchtMbPtRdmPsvAsync(ByVal szVersion As String, ByVal szMchtID As String, ByVal szPhoneNum As String, ByVal userState As Object)
            If (Me.MMGetMchtMbPtRdmPsvOperationCompleted Is Nothing) Then
                Me.MMGetMchtMbPtRdmPsvOperationCompleted = AddressOf Me.OnMMGetMchtMbPtRdmPsvOperationCompleted
            End If
            ' Same three-entry order as the blocking form. No reordering happens between the
            ' public signature and the array.
            Me.InvokeAsync("MMGetMchtMbPtRdmPsv", New Object() {szVersion, szMchtID, szPhoneNum}, Me.MMGetMchtMbPtRdmPsvOperationCompleted, userState)
        End Sub
        
        Private Sub OnMMGetMchtMbPtRdmPsvOperationCompleted(ByVal arg As Object)
            If (Not (Me.MMGetMchtMbPtRdmPsvCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent MMGetMchtMbPtRdmPsvCompleted(Me, New MMGetMchtMbPtRdmPsvCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' MMGetMchtRedimList sends six strings, and here the phone number comes before szMchtID.
        ''' The three location values come last.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/MMGetMchtRedimList", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MMGetMchtRedimList(ByVal szVersion As String, ByVal szPhoneNum As String, ByVal szMchtID As String, ByVal szlocationx As String, ByVal szlocationy As String, ByVal szlocationAccuracy As String) As String
            ' Six entries: version, phone number and szMchtID, then the x, y and accuracy strings
            ' at indices 3, 4 and 5.
            Dim results() As Object = Me.Invoke("MMGetMchtRedimList", New Object() {szVersion, szPhoneNum, szMchtID, szlocationx, szlocationy, szlocationAccuracy})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub MMGetMchtRedimListAsync(ByVal szVersion As String, ByVal szPhoneNum As String, ByVal szMchtID As String, ByVal szlocationx As String, ByVal szlocationy As String, ByVal szlocationAccuracy As String)
            Me.MMGetMchtRedimListAsync(szVersion, szPhoneNum, szMchtID, szlocationx, szlocationy, szlocationAccuracy, Nothing)
        End Sub
        
        Public Overloads Sub MMGetMchtRedimListAsync(ByVal szVersion As String, ByVal szPhoneNum As String, ByVal szMchtID As String, ByVal szlocationx As String, ByVal szlocationy As String, ByVal szlocationAccuracy As String, ByVal userState As Object)
            If (Me.MMGetMchtRedimListOperationCompleted Is Nothing) Then
                Me.MMGetMchtRedimListOperationCompleted = AddressOf Me.OnMMGetMchtRedimListOperationCompleted
            End If
            ' Same order as the blocking form. This phone-then-id order differs from
            ' MMGetMchtMbPtRdmPsv, so arguments cannot be passed in one order to both.
            Me.InvokeAsync("MMGetMchtRedimList", New Object() {szVersion, szPhoneNum, szMchtID, szlocationx, szlocationy, szlocationAccuracy}, Me.MMGetMchtRedimListOperationCompleted, userState)
        End Sub
        
        Private Sub OnMMGetMchtRedimListOperationCompleted(ByVal arg As Object)
            If (Not (Me.MMGetMchtRedimListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent MMGetMchtRedimListCompleted(Me, New MMGetMchtRedimListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' MMGetMemberInfo sends five strings: version, phone number and three location values. It
        ''' returns one string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/MMGetMemberInfo", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MMGetMemberInfo(ByVal szVersion As String, ByVal szPhoneNum As String, ByVal szlocationx As String, ByVal szlocationy As String, ByVal szlocationAccuracy As String) As String
            ' The three location strings are part of every request. A caller without a position
            ' must still pass something for each, and an empty string goes out as an empty
            ' element.
            Dim results() As Object = Me.Invoke("MMGetMemberInfo", New Object() {szVersion, szPhoneNum, szlocationx, szlocationy, szlocationAccuracy})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub MMGetMemberInfoAsync(ByVal szVersion As String, ByVal szPhoneNum As String, ByVal szlocationx As String, ByVal szlocationy As String, ByVal szlocationAccuracy As String)
            Me.MMGetMemberInfoAsync(szVersion, szPhoneNum, szlocationx, szlocationy, szlocationAccuracy, Nothing)
        End Sub
        
        Public Overloads Sub MMGetMemberInfoAsync(ByVal szVersion As String, ByVal szPhoneNum As String, ByVal szlocationx As String, ByVal szlocationy As String, ByVal szlocationAccuracy As String, ByVal userState As Object)
            If (Me.MMGetMemberInfoOperationCompleted Is Nothing) Then
                Me.MMGetMemberInfoOperationCompleted = AddressOf Me.OnMMGetMemberInfoOperationCompleted
            End If
            ' Five entries, matching the blocking form position by position.
            Me.InvokeAsync("MMGetMemberInfo", New Object() {szVersion, szPhoneNum, szlocationx, szlocationy, szlocationAccuracy}, Me.MMGetMemberInfoOperationCompleted, userState)
        End Sub
        
        Private Sub OnMMGetMemberInfoOperationCompleted(ByVal arg As Object)
            If (Not (Me.MMGetMemberInfoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent MMGetMemberInfoCompleted(Me, New MMGetMemberInfoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' MMGetMchtInfo takes the same three parameters, in the same order, as
        ''' MMGetMchtMbPtRdmPsv.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/MMGetMchtInfo", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MMGetMchtInfo(ByVal szVersion As String, ByVal szMchtID As String, ByVal szPhoneNum As String) As String
            ' Same three-value order as MMGetMchtMbPtRdmPsv, so both calls can be fed from the
            ' same variables in the same order.
            Dim results() As Object = Me.Invoke("MMGetMchtInfo", New Object() {szVersion, szMchtID, szPhoneNum})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub MMGetMchtInfoAsync(ByVal szVersion As String, ByVal szMchtID As String, ByVal szPhoneNum As String)
            Me.MMGetMchtInfoAsync(szVersion, szMchtID, szPhoneNum, Nothing)
        End Sub
        
        Public Overloads Sub MMGetMchtInfoAsync(ByVal szVersion As String, ByVal szMchtID As String, ByVal szPhoneNum As String, ByVal userState As Object)
            If (Me.MMGetMchtInfoOperationCompleted Is Nothing) Then
                Me.MMGetMchtInfoOperationCompleted = AddressOf Me.OnMMGetMchtInfoOperationCompleted
            End If
            Me.InvokeAsync("MMGetMchtInfo", New Object() {szVersion, szMchtID, szPhoneNum}, Me.MMGetMchtInfoOperationCompleted, userState)
        End Sub
        
        Private Sub OnMMGetMchtInfoOperationCompleted(ByVal arg As Object)
            If (Not (Me.MMGetMchtInfoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent MMGetMchtInfoCompleted(Me, New MMGetMchtInfoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' szImgStr carries the picture as a string. The whole value goes into one SOAP request, so
        ''' a large image makes a large request, and it is bounded by the Timeout the base class
        ''' applies.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/MMMchtRdmInfoSetPicture", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MMMchtRdmInfoSetPicture(ByVal szVersion As String, ByVal szMchtrdminfid As String, ByVal szImgStr As String, ByVal szPhoneNum As String) As String
            ' szImgStr is index 2, between the id and the phone number. The value goes into the
            ' XML body as text, so binary image data has to be turned into text before this call.
            ' Base64 is one such form.
            Dim results() As Object = Me.Invoke("MMMchtRdmInfoSetPicture", New Object() {szVersion, szMchtrdminfid, szImgStr, szPhoneNum})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub MMMchtRdmInfoSetPictureAsync(ByVal szVersion As String, ByVal szMchtrdminfid As String, ByVal szImgStr As String, ByVal szPhoneNum As String)
            Me.MMMchtRdmInfoSetPictureAsync(szVersion, szMchtrdminfid, szImgStr, szPhoneNum, Nothing)
        End Sub
        
        Public Overloads Sub MMMchtRdmInfoSetPictureAsync(ByVal szVersion As String, ByVal szMchtrdminfid As String, ByVal szImgStr As String, ByVal szPhoneNum As String, ByVal userState As Object)
            If (Me.MMMchtRdmInfoSetPictureOperationCompleted Is Nothing) Then
                Me.MMMchtRdmInfoSetPictureOperationCompleted = AddressOf Me.OnMMMchtRdmInfoSetPictureOperationCompleted
            End If
            ' With InvokeAsync the request is still built from this array in memory. Only the
            ' waiting moves off the calling thread, so a large picture still costs the same
            ' memory.
            Me.InvokeAsync("MMMchtRdmInfoSetPicture", New Object() {szVersion, szMchtrdminfid, szImgStr, szPhoneNum}, Me.MMMchtRdmInfoSetPictureOperationCompleted, userState)
        End Sub
        
        Private Sub OnMMMchtRdmInfoSetPictureOperationCompleted(ByVal arg As Object)
            If (Not (Me.MMMchtRdmInfoSetPictureCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent MMMchtRdmInfoSetPictureCompleted(Me, New MMMchtRdmInfoSetPictureCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' MMApplyMbPtPsv sends nine strings. szQty is text, not a number, so no range or format
        ''' check happens here. The order is version, device name, phone number, szMchtrdminfid,
        ''' quantity, message, then the three location values.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/MMApplyMbPtPsv", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MMApplyMbPtPsv(ByVal szVersion As String, ByVal szDevName As String, ByVal szPhoneNum As String, ByVal szMchtrdminfid As String, ByVal szQty As String, ByVal szMsg As String, ByVal szlocationx As String, ByVal szlocationy As String, ByVal szlocationAccuracy As String) As String
            ' Nine entries, which must line up with the nine parameters. Example: szQty is index 4
            ' and szMsg is index 5.
            Dim results() As Object = Me.Invoke("MMApplyMbPtPsv", New Object() {szVersion, szDevName, szPhoneNum, szMchtrdminfid, szQty, szMsg, szlocationx, szlocationy, szlocationAccuracy})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' The forwarded call adds Nothing as a tenth argument. The nine values keep their
        ''' positions.
        ''' </summary>
        Public Overloads Sub MMApplyMbPtPsvAsync(ByVal szVersion As String, ByVal szDevName As String, ByVal szPhoneNum As String, ByVal szMchtrdminfid As String, ByVal szQty As String, ByVal szMsg As String, ByVal szlocationx As String, ByVal szlocationy As String, ByVal szlocationAccuracy As String)
            Me.MMApplyMbPtPsvAsync(szVersion, szDevName, szPhoneNum, szMchtrdminfid, szQty, szMsg, szlocationx, szlocationy, szlocationAccuracy, Nothing)
        End Sub
        
        Public Overloads Sub MMApplyMbPtPsvAsync(ByVal szVersion As String, ByVal szDevName As String, ByVal szPhoneNum As String, ByVal szMchtrdminfid As String, ByVal szQty As String, ByVal szMsg As String, ByVal szlocationx As String, ByVal szlocationy As String, ByVal szlocationAccuracy As String, ByVal userState As Object)
            If (Me.MMApplyMbPtPsvOperationCompleted Is Nothing) Then
                Me.MMApplyMbPtPsvOperationCompleted = AddressOf Me.OnMMApplyMbPtPsvOperationCompleted
            End If
            ' Example: MMApplyMbPtPsvAsync(v, dev, phone, id, "3", msg, x, y, acc, token) sends
            ' the text 3 as szQty at index 4 and msg at index 5. The token stays on the client.
            Me.InvokeAsync("MMApplyMbPtPsv", New Object() {szVersion, szDevName, szPhoneNum, szMchtrdminfid, szQty, szMsg, szlocationx, szlocationy, szlocationAccuracy}, Me.MMApplyMbPtPsvOperationCompleted, userState)
        End Sub
        
        Private Sub OnMMApplyMbPtPsvOperationCompleted(ByVal arg As Object)
            If (Not (Me.MMApplyMbPtPsvCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent MMApplyMbPtPsvCompleted(Me, New MMApplyMbPtPsvCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' MMRegisterForgetPassword sends six strings and no password. The phone number comes
        ''' before the device name here, unlike MMRegisterConfirmCode.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/MMRegisterForgetPassword", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MMRegisterForgetPassword(ByVal szVersion As String, ByVal szPhoneNum As String, ByVal szDevName As String, ByVal szlocationx As String, ByVal szlocationy As String, ByVal szlocationAccuracy As String) As String
            ' Example: (v, phone, dev, x, y, acc) puts the phone number at index 1 and the device
            ' name at index 2. MMRegisterConfirmCode has the device name at index 1.
            Dim results() As Object = Me.Invoke("MMRegisterForgetPassword", New Object() {szVersion, szPhoneNum, szDevName, szlocationx, szlocationy, szlocationAccuracy})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub MMRegisterForgetPasswordAsync(ByVal szVersion As String, ByVal szPhoneNum As String, ByVal szDevName As String, ByVal szlocationx As String, ByVal szlocationy As String, ByVal szlocationAccuracy As String)
            Me.MMRegisterForgetPasswordAsync(szVersion, szPhoneNum, szDevName, szlocationx, szlocationy, szlocationAccuracy, Nothing)
        End Sub
        
        Public Overloads Sub MMRegisterForgetPasswordAsync(ByVal szVersion As String, ByVal szPhoneNum As String, ByVal szDevName As String, ByVal szlocationx As String, ByVal szlocationy As String, ByVal szlocationAccuracy As String, ByVal userState As Object)
            If (Me.MMRegisterForgetPasswordOperationCompleted Is Nothing) Then
                Me.MMRegisterForgetPasswordOperationCompleted = AddressOf Me.OnMMRegisterForgetPasswordOperationCompleted
            End If
            ' Same six entries as the blocking form. No password or code is among them.
            Me.InvokeAsync("MMRegisterForgetPassword", New Object() {szVersion, szPhoneNum, szDevName, szlocationx, szlocationy, szlocationAccuracy}, Me.MMRegisterForgetPasswordOperationCompleted, userState)
        End Sub
        
        Private Sub OnMMRegisterForgetPasswordOperationCompleted(ByVal arg As Object)
            If (Not (Me.MMRegisterForgetPasswordCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent MMRegisterForgetPasswordCompleted(Me, New MMRegisterForgetPasswordCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' MMRegPushID takes version, phone number and szID as strings and returns a string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/MMRegPushID", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MMRegPushID(ByVal szVersion As String, ByVal szPhoneNum As String, ByVal szID As String) As String
            ' szID goes last, at index 2. This class sends it as given, so its length and format
            ' are whatever the caller obtained.
            Dim results() As Object = Me.Invoke("MMRegPushID", New Object() {szVersion, szPhoneNum, szID})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub MMRegPushIDAsync(ByVal szVersion As String, ByVal szPhoneNum As String, ByVal szID As String)
            Me.MMRegPushIDAsync(szVersion, szPhoneNum, szID, Nothing)
        End Sub
        
        Public Overloads Sub MMRegPushIDAsync(ByVal szVersion As String, ByVal szPhoneNum As String, ByVal szID As String, ByVal userState As Object)
            If (Me.MMRegPushIDOperationCompleted Is Nothing) Then
                Me.MMRegPushIDOperationCompleted = AddressOf Me.OnMMRegPushIDOperationCompleted
            End If
            ' Three entries, matching the blocking MMRegPushID position by position.
            Me.InvokeAsync("MMRegPushID", New Object() {szVersion, szPhoneNum, szID}, Me.MMRegPushIDOperationCompleted, userState)
        End Sub
        
        Private Sub OnMMRegPushIDOperationCompleted(ByVal arg As Object)
            If (Not (Me.MMRegPushIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent MMRegPushIDCompleted(Me, New MMRegPushIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' szMultiplePhoneNum and szMultipleMbid are single strings. Any separator between entries
        ''' is whatever the caller puts in; this method does not split or join them.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/MMMchtSendPushMsg", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MMMchtSendPushMsg(ByVal szVersion As String, ByVal szMultiplePhoneNum As String, ByVal szMultipleMbid As String, ByVal szMchtCode As String, ByVal szMsg As String) As String
            ' Example: with szMultiplePhoneNum set to two numbers joined by a comma, the server
            ' receives that one string, comma included, inside a single element. The array still
            ' has five entries.
            Dim results() As Object = Me.Invoke("MMMchtSendPushMsg", New Object() {szVersion, szMultiplePhoneNum, szMultipleMbid, szMchtCode, szMsg})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub MMMchtSendPushMsgAsync(ByVal szVersion As String, ByVal szMultiplePhoneNum As String, ByVal szMultipleMbid As String, ByVal szMchtCode As String, ByVal szMsg As String)
            Me.MMMchtSendPushMsgAsync(szVersion, szMultiplePhoneNum, szMultipleMbid, szMchtCode, szMsg, Nothing)
        End Sub
        
        Public Overloads Sub MMMchtSendPushMsgAsync(ByVal szVersion As String, ByVal szMultiplePhoneNum As String, ByVal szMultipleMbid As String, ByVal szMchtCode As String, ByVal szMsg As String, ByVal userState As Object)
            If (Me.MMMchtSendPushMsgOperationCompleted Is Nothing) Then
                Me.MMMchtSendPushMsgOperationCompleted = AddressOf Me.OnMMMchtSendPushMsgOperationCompleted
            End If
            ' Same five entries as the blocking form. Version is index 0, and szMsg comes last at
            ' index 4.
            Me.InvokeAsync("MMMchtSendPushMsg", New Object() {szVersion, szMultiplePhoneNum, szMultipleMbid, szMchtCode, szMsg}, Me.MMMchtSendPushMsgOperationCompleted, userState)
        End Sub
        
        Private Sub OnMMMchtSendPushMsgOperationCompleted(ByVal arg As Object)
            If (Not (Me.MMMchtSendPushMsgCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent MMMchtSendPushMsgCompleted(Me, New MMMchtSendPushMsgCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' MMGetMchtPushMsg takes version and phone number and returns one string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/MMGetMchtPushMsg", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MMGetMchtPushMsg(ByVal szVersion As String, ByVal szPhoneNum As String) As String
            ' Two entries, version then phone number. Any messages the server returns come back
            ' packed into the one reply string.
            Dim results() As Object = Me.Invoke("MMGetMchtPushMsg", New Object() {szVersion, szPhoneNum})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub MMGetMchtPushMsgAsync(ByVal szVersion As String, ByVal szPhoneNum As String)
            Me.MMGetMchtPushMsgAsync(szVersion, szPhoneNum, Nothing)
        End Sub
        
        Public Overloads Sub MMGetMchtPushMsgAsync(ByVal szVersion As String, ByVal szPhoneNum As String, ByVal userState As Object)
            If (Me.MMGetMchtPushMsgOperationCompleted Is Nothing) Then
                Me.MMGetMchtPushMsgOperationCompleted = AddressOf Me.OnMMGetMchtPushMsgOperationCompleted
            End If
            Me.InvokeAsync("MMGetMchtPushMsg", New Object() {szVersion, szPhoneNum}, Me.MMGetMchtPushMsgOperationCompleted, userState)
        End Sub
        
        Private Sub OnMMGetMchtPushMsgOperationCompleted(ByVal arg As Object)
            If (Not (Me.MMGetMchtPushMsgCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent MMGetMchtPushMsgCompleted(Me, New MMGetMchtPushMsgCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' MMDeleteMbPtPsv sends four strings. szMchtrdmpsvid comes last.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/MMDeleteMbPtPsv", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MMDeleteMbPtPsv(ByVal szVersion As String, ByVal szDevName As String, ByVal szPhoneNum As String, ByVal szMchtrdmpsvid As String) As String
            ' If Invoke throws on a timeout, the server may already have processed the request. A
            ' repeated call sends the same id again, and how the server handles a second delete is
            ' up to the server.
            Dim results() As Object = Me.Invoke("MMDeleteMbPtPsv", New Object() {szVersion, szDevName, szPhoneNum, szMchtrdmpsvid})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub MMDeleteMbPtPsvAsync(ByVal szVersion As String, ByVal szDevName As String, ByVal szPhoneNum As String, ByVal szMchtrdmpsvid As String)
            Me.MMDeleteMbPtPsvAsync(szVersion, szDevName, szPhoneNum, szMchtrdmpsvid, Nothing)
        End Sub
        
        Public Overloads Sub MMDeleteMbPtPsvAsync(ByVal szVersion As String, ByVal szDevName As String, ByVal szPhoneNum As String, ByVal szMchtrdmpsvid As String, ByVal userState As Object)
            If (Me.MMDeleteMbPtPsvOperationCompleted Is Nothing) Then
                Me.MMDeleteMbPtPsvOperationCompleted = AddressOf Me.OnMMDeleteMbPtPsvOperationCompleted
            End If
            ' The id to delete is index 3, after version, device name and phone number, as in the
            ' blocking form.
            Me.InvokeAsync("MMDeleteMbPtPsv", New Object() {szVersion, szDevName, szPhoneNum, szMchtrdmpsvid}, Me.MMDeleteMbPtPsvOperationCompleted, userState)
        End Sub
        
        Private Sub OnMMDeleteMbPtPsvOperationCompleted(ByVal arg As Object)
            If (Not (Me.MMDeleteMbPtPsvCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent MMDeleteMbPtPsvCompleted(Me, New MMDeleteMbPtPsvCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns a DataSet. refDateFrom and refDateTo are strings with no parsing or format check
        ''' here, so the server sees the text exactly as the caller formatted it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/MMMchtGetMbPtTrnList", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MMMchtGetMbPtTrnList(ByVal szVersion As String, ByVal szMchtCode As String, ByVal szPhoneNumber As String, ByVal refDateFrom As String, ByVal refDateTo As String) As System.Data.DataSet
            ' Example: refDateFrom and refDateTo go out as given. A range written day-first and
            ' one written year-first reach the server as different text, and this client does not
            ' normalize either.
            Dim results() As Object = Me.Invoke("MMMchtGetMbPtTrnList", New Object() {szVersion, szMchtCode, szPhoneNumber, refDateFrom, refDateTo})
            ' CType throws InvalidCastException if the value is not a DataSet. If the response has
            ' no value, Nothing is returned, so callers should check for Nothing before reading
            ' Tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub MMMchtGetMbPtTrnListAsync(ByVal szVersion As String, ByVal szMchtCode As String, ByVal szPhoneNumber As String, ByVal refDateFrom As String, ByVal refDateTo As String)
            Me.MMMchtGetMbPtTrnListAsync(szVersion, szMchtCode, szPhoneNumber, refDateFrom, refDateTo, Nothing)
        End Sub
        
        Public Overloads Sub MMMchtGetMbPtTrnListAsync(ByVal szVersion As String, ByVal szMchtCode As String, ByVal szPhoneNumber As String, ByVal refDateFrom As String, ByVal refDateTo As String, ByVal userState As Object)
            If (Me.MMMchtGetMbPtTrnListOperationCompleted Is Nothing) Then
                Me.MMMchtGetMbPtTrnListOperationCompleted = AddressOf Me.OnMMMchtGetMbPtTrnListOperationCompleted
            End If
            ' The base class deserializes the DataSet before
            ' OnMMMchtGetMbPtTrnListOperationCompleted runs. A large result is already fully in
            ' memory when the handler sees it.
            Me.InvokeAsync("MMMchtGetMbPtTrnList", New Object() {szVersion, szMchtCode, szPhoneNumber, refDateFrom, refDateTo}, Me.MMMchtGetMbPtTrnListOperationCompleted, userState)
        End Sub
        
        Private Sub OnMMMchtGetMbPtTrnListOperationCompleted(ByVal arg As Object)
            If (Not (Me.MMMchtGetMbPtTrnListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent MMMchtGetMbPtTrnListCompleted(Me, New MMMchtGetMbPtTrnListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' MMMchtGetRdmPsvList returns a DataSet for one szMchtCode. It shares the Nothing rule of
        ''' the other DataSet returns in this class.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/MMMchtGetRdmPsvList", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MMMchtGetRdmPsvList(ByVal szVersion As String, ByVal szMchtCode As String) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("MMMchtGetRdmPsvList", New Object() {szVersion, szMchtCode})
            ' A DataSet may arrive with no tables or with empty tables. Neither case is checked
            ' here, so callers should test Tables.Count and row counts as well as Nothing.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub MMMchtGetRdmPsvListAsync(ByVal szVersion As String, ByVal szMchtCode As String)
            Me.MMMchtGetRdmPsvListAsync(szVersion, szMchtCode, Nothing)
        End Sub
        
        Public Overloads Sub MMMchtGetRdmPsvListAsync(ByVal szVersion As String, ByVal szMchtCode As String, ByVal userState As Object)
            If (Me.MMMchtGetRdmPsvListOperationCompleted Is Nothing) Then
                Me.MMMchtGetRdmPsvListOperationCompleted = AddressOf Me.OnMMMchtGetRdmPsvListOperationCompleted
            End If
            ' Two entries, version and szMchtCode, as in the blocking form.
            Me.InvokeAsync("MMMchtGetRdmPsvList", New Object() {szVersion, szMchtCode}, Me.MMMchtGetRdmPsvListOperationCompleted, userState)
        End Sub
        
        Private Sub OnMMMchtGetRdmPsvListOperationCompleted(ByVal arg As Object)
            If (Not (Me.MMMchtGetRdmPsvListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent MMMchtGetRdmPsvListCompleted(Me, New MMMchtGetRdmPsvListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' MMMchtGetMbList returns a DataSet and takes the same two parameters as
        ''' MMMchtGetRdmPsvList.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/MMMchtGetMbList", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MMMchtGetMbList(ByVal szVersion As String, ByVal szMchtCode As String) As System.Data.DataSet
            ' Same request shape as MMMchtGetRdmPsvList. Only the operation name differs, so a
            ' caller who mixes up the two gets a valid reply for the other operation.
            Dim results() As Object = Me.Invoke("MMMchtGetMbList", New Object() {szVersion, szMchtCode})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub MMMchtGetMbListAsync(ByVal szVersion As String, ByVal szMchtCode As String)
            Me.MMMchtGetMbListAsync(szVersion, szMchtCode, Nothing)
        End Sub
        
        Public Overloads Sub MMMchtGetMbListAsync(ByVal szVersion As String, ByVal szMchtCode As String, ByVal userState As Object)
            If (Me.MMMchtGetMbListOperationCompleted Is Nothing) Then
                Me.MMMchtGetMbListOperationCompleted = AddressOf Me.OnMMMchtGetMbListOperationCompleted
            End If
            Me.InvokeAsync("MMMchtGetMbList", New Object() {szVersion, szMchtCode}, Me.MMMchtGetMbListOperationCompleted, userState)
        End Sub
        
        Private Sub OnMMMchtGetMbListOperationCompleted(ByVal arg As Object)
            If (Not (Me.MMMchtGetMbListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent MMMchtGetMbListCompleted(Me, New MMMchtGetMbListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' MMMchtGetRdmPsvListByCode adds szPsvCode as a third parameter and also returns a
        ''' DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/MMMchtGetRdmPsvListByCode", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MMMchtGetRdmPsvListByCode(ByVal szVersion As String, ByVal szMchtCode As String, ByVal szPsvCode As String) As System.Data.DataSet
            ' szPsvCode is index 2, after szMchtCode. The first two entries match
            ' MMMchtGetRdmPsvList.
            Dim results() As Object = Me.Invoke("MMMchtGetRdmPsvListByCode", New Object() {szVersion, szMchtCode, szPsvCode})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub MMMchtGetRdmPsvListByCodeAsync(ByVal szVersion As String, ByVal szMchtCode As String, ByVal szPsvCode As String)
            Me.MMMchtGetRdmPsvListByCodeAsync(szVersion, szMchtCode, szPsvCode, Nothing)
        End Sub
        
        Public Overloads Sub MMMchtGetRdmPsvListByCodeAsync(ByVal szVersion As String, ByVal szMchtCode As String, ByVal szPsvCode As String, ByVal userState As Object)
            If (Me.MMMchtGetRdmPsvListByCodeOperationCompleted Is Nothing) Then
                Me.MMMchtGetRdmPsvListByCodeOperationCompleted = AddressOf Me.OnMMMchtGetRdmPsvListByCodeOperationCompleted
            End If
            Me.InvokeAsync("MMMchtGetRdmPsvListByCode", New Object() {szVersion, szMchtCode, szPsvCode}, Me.MMMchtGetRdmPsvListByCodeOperationCompleted, userState)
        End Sub
        
        Private Sub OnMMMchtGetRdmPsvListByCodeOperationCompleted(ByVal arg As Object)
            If (Not (Me.MMMchtGetRdmPsvListByCodeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent MMMchtGetRdmPsvListByCodeCompleted(Me, New MMMchtGetRdmPsvListByCodeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' szLock is a string. Any value is sent as given, and what the server accepts is decided
        ''' by the server.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/MMMbPtPsvLock", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MMMbPtPsvLock(ByVal szVersion As String, ByVal szMchtCode As String, ByVal szMchtrdmpsvid As String, ByVal szLock As String) As String
            ' Example: passing "1" sends the text 1, and passing "True" sends the text True. This
            ' class treats both alike and leaves their meaning to the server.
            Dim results() As Object = Me.Invoke("MMMbPtPsvLock", New Object() {szVersion, szMchtCode, szMchtrdmpsvid, szLock})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub MMMbPtPsvLockAsync(ByVal szVersion As String, ByVal szMchtCode As String, ByVal szMchtrdmpsvid As String, ByVal szLock As String)
            Me.MMMbPtPsvLockAsync(szVersion, szMchtCode, szMchtrdmpsvid, szLock, Nothing)
        End Sub
        
        Public Overloads Sub MMMbPtPsvLockAsync(ByVal szVersion As String, ByVal szMchtCode As String, ByVal szMchtrdmpsvid As String, ByVal szLock As String, ByVal userState As Object)
            If (Me.MMMbPtPsvLockOperationCompleted Is Nothing) Then
                Me.MMMbPtPsvLockOperationCompleted = AddressOf Me.OnMMMbPtPsvLockOperationCompleted
            End If
            Me.InvokeAsync("MMMbPtPsvLock", New Object() {szVersion, szMchtCode, szMchtrdmpsvid, szLock}, Me.MMMbPtPsvLockOperationCompleted, userState)
        End Sub
        
        Private Sub OnMMMbPtPsvLockOperationCompleted(ByVal arg As Object)
            If (Not (Me.MMMbPtPsvLockCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent MMMbPtPsvLockCompleted(Me, New MMMbPtPsvLockCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' MMMbPtPsvSetTrn adds szUser after the id. MMMbPtPsvResetTrn below takes only the first
        ''' three values.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/MMMbPtPsvSetTrn", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MMMbPtPsvSetTrn(ByVal szVersion As String, ByVal szMchtCode As String, ByVal szMchtrdmpsvid As String, ByVal szUser As String) As String
            ' szUser is index 3, after szMchtrdmpsvid. The first three entries match
            ' MMMbPtPsvResetTrn.
            Dim results() As Object = Me.Invoke("MMMbPtPsvSetTrn", New Object() {szVersion, szMchtCode, szMchtrdmpsvid, szUser})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub MMMbPtPsvSetTrnAsync(ByVal szVersion As String, ByVal szMchtCode As String, ByVal szMchtrdmpsvid As String, ByVal szUser As String)
            Me.MMMbPtPsvSetTrnAsync(szVersion, szMchtCode, szMchtrdmpsvid, szUser, Nothing)
        End Sub
        
        Public Overloads Sub MMMbPtPsvSetTrnAsync(ByVal szVersion As String, ByVal szMchtCode As String, ByVal szMchtrdmpsvid As String, ByVal szUser As String, ByVal userState As Object)
            If (Me.MMMbPtPsvSetTrnOperationCompleted Is Nothing) Then
                Me.MMMbPtPsvSetTrnOperationCompleted = AddressOf Me.OnMMMbPtPsvSetTrnOperationCompleted
            End If
            Me.InvokeAsync("MMMbPtPsvSetTrn", New Object() {szVersion, szMchtCode, szMchtrdmpsvid, szUser}, Me.MMMbPtPsvSetTrnOperationCompleted, userState)
        End Sub
        
        Private Sub OnMMMbPtPsvSetTrnOperationCompleted(ByVal arg As Object)
            If (Not (Me.MMMbPtPsvSetTrnCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent MMMbPtPsvSetTrnCompleted(Me, New MMMbPtPsvSetTrnCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes version, szMchtCode and szMchtrdmpsvid. There is no user argument, unlike
        ''' MMMbPtPsvSetTrn.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/MMMbPtPsvResetTrn", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MMMbPtPsvResetTrn(ByVal szVersion As String, ByVal szMchtCode As String, ByVal szMchtrdmpsvid As String) As String
            ' This array is MMMbPtPsvSetTrn's without szUser. The first three positions match, so
            ' both calls can share variables for version, code and id.
            Dim results() As Object = Me.Invoke("MMMbPtPsvResetTrn", New Object() {szVersion, szMchtCode, szMchtrdmpsvid})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub MMMbPtPsvResetTrnAsync(ByVal szVersion As String, ByVal szMchtCode As String, ByVal szMchtrdmpsvid As String)
            Me.MMMbPtPsvResetTrnAsync(szVersion, szMchtCode, szMchtrdmpsvid, Nothing)
        End Sub
        
        Public Overloads Sub MMMbPtPsvResetTrnAsync(ByVal szVersion As String, ByVal szMchtCode As String, ByVal szMchtrdmpsvid As String, ByVal userState As Object)
            If (Me.MMMbPtPsvResetTrnOperationCompleted Is Nothing) Then
                Me.MMMbPtPsvResetTrnOperationCompleted = AddressOf Me.OnMMMbPtPsvResetTrnOperationCompleted
            End If
            Me.InvokeAsync("MMMbPtPsvResetTrn", New Object() {szVersion, szMchtCode, szMchtrdmpsvid}, Me.MMMbPtPsvResetTrnOperationCompleted, userState)
        End Sub
        
        Private Sub OnMMMbPtPsvResetTrnOperationCompleted(ByVal arg As Object)
            If (Not (Me.MMMbPtPsvResetTrnCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent MMMbPtPsvResetTrnCompleted(Me, New MMMbPtPsvResetTrnCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns a DataSet, with the same cast and Nothing rules as MMMchtGetMbPtTrnList.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/MMGetMchtMbPtRdmPsvLastTns", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MMGetMchtMbPtRdmPsvLastTns(ByVal szVersion As String, ByVal szMchtCode As String, ByVal szPhoneNum As String) As System.Data.DataSet
            ' Here szMchtCode comes before the phone number. MMGetMchtMbPtRdmPsv takes a szMchtID
            ' in that position, and this class does not convert between the two.
            Dim results() As Object = Me.Invoke("MMGetMchtMbPtRdmPsvLastTns", New Object() {szVersion, szMchtCode, szPhoneNum})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub MMGetMchtMbPtRdmPsvLastTnsAsync(ByVal szVersion As String, ByVal szMchtCode As String, ByVal szPhoneNum As String)
            Me.MMGetMchtMbPtRdmPsvLastTnsAsync(szVersion, szMchtCode, szPhoneNum, Nothing)
        End Sub
        
        Public Overloads Sub MMGetMchtMbPtRdmPsvLastTnsAsync(ByVal szVersion As String, ByVal szMchtCode As String, ByVal szPhoneNum As String, ByVal userState As Object)
            If (Me.MMGetMchtMbPtRdmPsvLastTnsOperationCompleted Is Nothing) Then
                Me.MMGetMchtMbPtRdmPsvLastTnsOperationCompleted = AddressOf Me.OnMMGetMchtMbPtRdmPsvLastTnsOperationCompleted
            End If
            Me.InvokeAsync("MMGetMchtMbPtRdmPsvLastTns", New Object() {szVersion, szMchtCode, szPhoneNum}, Me.MMGetMchtMbPtRdmPsvLastTnsOperationCompleted, userState)
        End Sub
        
        Private Sub OnMMGetMchtMbPtRdmPsvLastTnsOperationCompleted(ByVal arg As Object)
            If (Not (Me.MMGetMchtMbPtRdmPsvLastTnsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent MMGetMchtMbPtRdmPsvLastTnsCompleted(Me, New MMGetMchtMbPtRdmPsvLastTnsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' MMRdmInfoGetList returns a DataSet for one szMchtCode.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/MMRdmInfoGetList", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MMRdmInfoGetList(ByVal szVersion As String, ByVal szMchtCode As String) As System.Data.DataSet
            ' Two entries, version and szMchtCode. The reply follows the same DataSet cast as the
            ' other list operations.
            Dim results() As Object = Me.Invoke("MMRdmInfoGetList", New Object() {szVersion, szMchtCode})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub MMRdmInfoGetListAsync(ByVal szVersion As String, ByVal szMchtCode As String)
            Me.MMRdmInfoGetListAsync(szVersion, szMchtCode, Nothing)
        End Sub
        
        Public Overloads Sub MMRdmInfoGetListAsync(ByVal szVersion As String, ByVal szMchtCode As String, ByVal userState As Object)
            If (Me.MMRdmInfoGetListOperationCompleted Is Nothing) Then
                Me.MMRdmInfoGetListOperationCompleted = AddressOf Me.OnMMRdmInfoGetListOperationCompleted
            End If
            Me.InvokeAsync("MMRdmInfoGetList", New Object() {szVersion, szMchtCode}, Me.MMRdmInfoGetListOperationCompleted, userState)
        End Sub
        
        Private Sub OnMMRdmInfoGetListOperationCompleted(ByVal arg As Object)
            If (Not (Me.MMRdmInfoGetListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent MMRdmInfoGetListCompleted(Me, New MMRdmInfoGetListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' szDataset is sent as a string, not a DataSet. Any serialization of table data into that
        ''' string happens before this call.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/MMMchtRdmInfoSet", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MMMchtRdmInfoSet(ByVal szVersion As String, ByVal szMchtCode As String, ByVal szDataset As String) As String
            ' szDataset is index 2. If it holds XML text, the serializer escapes its angle
            ' brackets, so the server receives it as text inside one element, not as child
            ' elements of the request.
            Dim results() As Object = Me.Invoke("MMMchtRdmInfoSet", New Object() {szVersion, szMchtCode, szDataset})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub MMMchtRdmInfoSetAsync(ByVal szVersion As String, ByVal szMchtCode As String, ByVal szDataset As String)
            Me.MMMchtRdmInfoSetAsync(szVersion, szMchtCode, szDataset, Nothing)
        End Sub
        
        Public Overloads Sub MMMchtRdmInfoSetAsync(ByVal szVersion As String, ByVal szMchtCode As String, ByVal szDataset As String, ByVal userState As Object)
            If (Me.MMMchtRdmInfoSetOperationCompleted Is Nothing) Then
                Me.MMMchtRdmInfoSetOperationCompleted = AddressOf Me.OnMMMchtRdmInfoSetOperationCompleted
            End If
            Me.InvokeAsync("MMMchtRdmInfoSet", New Object() {szVersion, szMchtCode, szDataset}, Me.MMMchtRdmInfoSetOperationCompleted, userState)
        End Sub
        
        Private Sub OnMMMchtRdmInfoSetOperationCompleted(ByVal arg As Object)
            If (Not (Me.MMMchtRdmInfoSetCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent MMMchtRdmInfoSetCompleted(Me, New MMMchtRdmInfoSetCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' MMRdmInfoDelete takes version, szMchtCode and szMchtrdminfid, and returns a string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/MMRdmInfoDelete", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MMRdmInfoDelete(ByVal szVersion As String, ByVal szMchtCode As String, ByVal szMchtrdminfid As String) As String
            ' szMchtCode travels with the id, so the same id sent with a different code is a
            ' different request to the server.
            Dim results() As Object = Me.Invoke("MMRdmInfoDelete", New Object() {szVersion, szMchtCode, szMchtrdminfid})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub MMRdmInfoDeleteAsync(ByVal szVersion As String, ByVal szMchtCode As String, ByVal szMchtrdminfid As String)
            Me.MMRdmInfoDeleteAsync(szVersion, szMchtCode, szMchtrdminfid, Nothing)
        End Sub
        
        Public Overloads Sub MMRdmInfoDeleteAsync(ByVal szVersion As String, ByVal szMchtCode As String, ByVal szMchtrdminfid As String, ByVal userState As Object)
            If (Me.MMRdmInfoDeleteOperationCompleted Is Nothing) Then
                Me.MMRdmInfoDeleteOperationCompleted = AddressOf Me.OnMMRdmInfoDeleteOperationCompleted
            End If
            Me.InvokeAsync("MMRdmInfoDelete", New Object() {szVersion, szMchtCode, szMchtrdminfid}, Me.MMRdmInfoDeleteOperationCompleted, userState)
        End Sub
        
        Private Sub OnMMRdmInfoDeleteOperationCompleted(ByVal arg As Object)
            If (Not (Me.MMRdmInfoDeleteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent MMRdmInfoDeleteCompleted(Me, New MMRdmInfoDeleteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' MMUpdateProfile sends the nickname as given. A Nothing value is passed through to the
        ''' serializer.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/MMUpdateProfile", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MMUpdateProfile(ByVal szVersion As String, ByVal szPhoneNumber As String, ByVal szNickName As String) As String
            ' szNickName is index 2, after szPhoneNumber. An empty string goes out as an empty
            ' element.
            Dim results() As Object = Me.Invoke("MMUpdateProfile", New Object() {szVersion, szPhoneNumber, szNickName})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub MMUpdateProfileAsync(ByVal szVersion As String, ByVal szPhoneNumber As String, ByVal szNickName As String)
            Me.MMUpdateProfileAsync(szVersion, szPhoneNumber, szNickName, Nothing)
        End Sub
        
        Public Overloads Sub MMUpdateProfileAsync(ByVal szVersion As String, ByVal szPhoneNumber As String, ByVal szNickName As String, ByVal userState As Object)
            If (Me.MMUpdateProfileOperationCompleted Is Nothing) Then
                Me.MMUpdateProfileOperationCompleted = AddressOf Me.OnMMUpdateProfileOperationCompleted
            End If
            Me.InvokeAsync("MMUpdateProfile", New Object() {szVersion, szPhoneNumber, szNickName}, Me.MMUpdateProfileOperationCompleted, userState)
        End Sub
        
        Private Sub OnMMUpdateProfileOperationCompleted(ByVal arg As Object)
            If (Not (Me.MMUpdateProfileCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent MMUpdateProfileCompleted(Me, New MMUpdateProfileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' MMMchtMbBlock identifies the member by szMchtCode and phone number. MMMchtMbBlockByID
        ''' below uses szMbptrecid instead. szBlock is a string in both.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/MMMchtMbBlock", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MMMchtMbBlock(ByVal szVersion As String, ByVal szMchtCode As String, ByVal szPhoneNum As String, ByVal szBlock As String) As String
            ' Four entries. szBlock at index 3 carries the block setting as free text, the same as
            ' szLock in MMMbPtPsvLock.
            Dim results() As Object = Me.Invoke("MMMchtMbBlock", New Object() {szVersion, szMchtCode, szPhoneNum, szBlock})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub MMMchtMbBlockAsync(ByVal szVersion As String, ByVal szMchtCode As String, ByVal szPhoneNum As String, ByVal szBlock As String)
            Me.MMMchtMbBlockAsync(szVersion, szMchtCode, szPhoneNum, szBlock, Nothing)
        End Sub
        
        Public Overloads Sub MMMchtMbBlockAsync(ByVal szVersion As String, ByVal szMchtCode As String, ByVal szPhoneNum As String, ByVal szBlock As String, ByVal userState As Object)
            If (Me.MMMchtMbBlockOperationCompleted Is Nothing) Then
                Me.MMMchtMbBlockOperationCompleted = AddressOf Me.OnMMMchtMbBlockOperationCompleted
            End If
            Me.InvokeAsync("MMMchtMbBlock", New Object() {szVersion, szMchtCode, szPhoneNum, szBlock}, Me.MMMchtMbBlockOperationCompleted, userState)
        End Sub
        
        Private Sub OnMMMchtMbBlockOperationCompleted(ByVal arg As Object)
            If (Not (Me.MMMchtMbBlockCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent MMMchtMbBlockCompleted(Me, New MMMchtMbBlockCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes three strings. No szMchtCode is sent, so the server relies on szMbptrecid alone.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/MMMchtMbBlockByID", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MMMchtMbBlockByID(ByVal szVersion As String, ByVal szMbptrecid As String, ByVal szBlock As String) As String
            ' Three entries: version, szMbptrecid, szBlock. szBlock sits at index 2 here, one
            ' place earlier than in MMMchtMbBlock.
            Dim results() As Object = Me.Invoke("MMMchtMbBlockByID", New Object() {szVersion, szMbptrecid, szBlock})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub MMMchtMbBlockByIDAsync(ByVal szVersion As String, ByVal szMbptrecid As String, ByVal szBlock As String)
            Me.MMMchtMbBlockByIDAsync(szVersion, szMbptrecid, szBlock, Nothing)
        End Sub
        
        Public Overloads Sub MMMchtMbBlockByIDAsync(ByVal szVersion As String, ByVal szMbptrecid As String, ByVal szBlock As String, ByVal userState As Object)
            If (Me.MMMchtMbBlockByIDOperationCompleted Is Nothing) Then
                Me.MMMchtMbBlockByIDOperationCompleted = AddressOf Me.OnMMMchtMbBlockByIDOperationCompleted
            End If
            Me.InvokeAsync("MMMchtMbBlockByID", New Object() {szVersion, szMbptrecid, szBlock}, Me.MMMchtMbBlockByIDOperationCompleted, userState)
        End Sub
        
        Private Sub OnMMMchtMbBlockByIDOperationCompleted(ByVal arg As Object)
            If (Not (Me.MMMchtMbBlockByIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent MMMchtMbBlockByIDCompleted(Me, New MMMchtMbBlockByIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' MMActivation sends seven values. nHWValue at index 5 is the only Integer, and the rest
        ''' are strings. szHWKey and szSavedHWKey are separate arguments, so mixing them up at a
        ''' call site is not caught here.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/MMActivation", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MMActivation(ByVal szVersion As String, ByVal szCompanyName As String, ByVal szMchtCode As String, ByVal szHWKey As String, ByVal szSavedHWKey As String, ByVal nHWValue As Integer, ByVal szSavedRegKey As String) As String
            ' The order must match the parameter list. nHWValue sits between szSavedHWKey and
            ' szSavedRegKey.
            Dim results() As Object = Me.Invoke("MMActivation", New Object() {szVersion, szCompanyName, szMchtCode, szHWKey, szSavedHWKey, nHWValue, szSavedRegKey})
            ' The reply string comes back unchanged. It is not compared with szSavedRegKey or any
            ' other argument here.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub MMActivationAsync(ByVal szVersion As String, ByVal szCompanyName As String, ByVal szMchtCode As String, ByVal szHWKey As String, ByVal szSavedHWKey As String, ByVal nHWValue As Integer, ByVal szSavedRegKey As String)
            ' nHWValue is an Integer parameter. A caller passing a String gets a compile error
            ' under Option Strict On. Otherwise VB converts it at run time and throws
            ' InvalidCastException if the text is not a number.
            Me.MMActivationAsync(szVersion, szCompanyName, szMchtCode, szHWKey, szSavedHWKey, nHWValue, szSavedRegKey, Nothing)
        End Sub
        
        Public Overloads Sub MMActivationAsync(ByVal szVersion As String, ByVal szCompanyName As String, ByVal szMchtCode As String, ByVal szHWKey As String, ByVal szSavedHWKey As String, ByVal nHWValue As Integer, ByVal szSavedRegKey As String, ByVal userState As Object)
            If (Me.MMActivationOperationCompleted Is Nothing) Then
                Me.MMActivationOperationCompleted = AddressOf Me.OnMMActivationOperationCompleted
            End If
            ' Boxing nHWValue into the Object array keeps its Integer type, so it is serialized as
            ' an integer element, unlike the six strings around it.
            Me.InvokeAsync("MMActivation", New Object() {szVersion, szCompanyName, szMchtCode, szHWKey, szSavedHWKey, nHWValue, szSavedRegKey}, Me.MMActivationOperationCompleted, userState)
        End Sub
        
        Private Sub OnMMActivationOperationCompleted(ByVal arg As Object)
            If (Not (Me.MMActivationCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent MMActivationCompleted(Me, New MMActivationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' GetSMSSendingList takes only szCode, with no version string, and returns one string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetSMSSendingList", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSMSSendingList(ByVal szCode As String) As String
            ' A one-entry array holding szCode. If szCode is Nothing, the array still has one
            ' entry, and that entry holds Nothing.
            Dim results() As Object = Me.Invoke("GetSMSSendingList", New Object() {szCode})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetSMSSendingListAsync(ByVal szCode As String)
            Me.GetSMSSendingListAsync(szCode, Nothing)
        End Sub
        
        Public Overloads Sub GetSMSSendingListAsync(ByVal szCode As String, ByVal userState As Object)
            If (Me.GetSMSSendingListOperationCompleted Is Nothing) Then
                Me.GetSMSSendingListOperationCompleted = AddressOf Me.OnGetSMSSendingListOperationCompleted
            End If
            Me.InvokeAsync("GetSMSSendingList", New Object() {szCode}, Me.GetSMSSendingListOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetSMSSendingListOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetSMSSendingListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSMSSendingListCompleted(Me, New GetSMSSendingListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' SetSMSSend returns Object. CType to Object does no conversion, so callers must test the
        ''' runtime type of whatever the serializer produced before using it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SetSMSSend", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetSMSSend(ByVal strID As String) As Object
            Dim results() As Object = Me.Invoke("SetSMSSend", New Object() {strID})
            ' Example: code that writes CStr(SetSMSSend(id)) converts at that point and throws
            ' InvalidCastException if the runtime type has no conversion to String. Testing with
            ' TypeOf first avoids that.
            Return CType(results(0),Object)
        End Function
        
        Public Overloads Sub SetSMSSendAsync(ByVal strID As String)
            Me.SetSMSSendAsync(strID, Nothing)
        End Sub
        
        Public Overloads Sub SetSMSSendAsync(ByVal strID As String, ByVal userState As Object)
            If (Me.SetSMSSendOperationCompleted Is Nothing) Then
                Me.SetSMSSendOperationCompleted = AddressOf Me.OnSetSMSSendOperationCompleted
            End If
            ' A single entry, strID, as in the blocking form. The Object result is handled only by
            ' the completion path.
            Me.InvokeAsync("SetSMSSend", New Object() {strID}, Me.SetSMSSendOperationCompleted, userState)
        End Sub
        
        Private Sub OnSetSMSSendOperationCompleted(ByVal arg As Object)
            If (Not (Me.SetSMSSendCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SetSMSSendCompleted(Me, New SetSMSSendCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' MMGetLocMb sends the phone number before szMchtID. This is the reverse of MMGetMchtInfo.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/MMGetLocMb", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MMGetLocMb(ByVal szVersion As String, ByVal szPhoneNum As String, ByVal szMchtID As String) As String
            ' Three entries, with szPhoneNum at index 1 and szMchtID at index 2.
            Dim results() As Object = Me.Invoke("MMGetLocMb", New Object() {szVersion, szPhoneNum, szMchtID})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub MMGetLocMbAsync(ByVal szVersion As String, ByVal szPhoneNum As String, ByVal szMchtID As String)
            Me.MMGetLocMbAsync(szVersion, szPhoneNum, szMchtID, Nothing)
        End Sub
        
        Public Overloads Sub MMGetLocMbAsync(ByVal szVersion As String, ByVal szPhoneNum As String, ByVal szMchtID As String, ByVal userState As Object)
            If (Me.MMGetLocMbOperationCompleted Is Nothing) Then
                Me.MMGetLocMbOperationCompleted = AddressOf Me.OnMMGetLocMbOperationCompleted
            End If
            Me.InvokeAsync("MMGetLocMb", New Object() {szVersion, szPhoneNum, szMchtID}, Me.MMGetLocMbOperationCompleted, userState)
        End Sub
        
        Private Sub OnMMGetLocMbOperationCompleted(ByVal arg As Object)
            If (Not (Me.MMGetLocMbCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent MMGetLocMbCompleted(Me, New MMGetLocMbCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' QuarivelGetTabloidImgList sends four strings: version, device name and two location
        ''' values. There is no accuracy value, unlike most location-bearing calls here.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/QuarivelGetTabloidImgList", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function QuarivelGetTabloidImgList(ByVal szVersion As String, ByVal szDevName As String, ByVal szlocationx As String, ByVal szlocationy As String) As String
            ' Example: given x and y strings from a device position, the request carries version,
            ' device name, x and y in that order, with no accuracy element.
            Dim results() As Object = Me.Invoke("QuarivelGetTabloidImgList", New Object() {szVersion, szDevName, szlocationx, szlocationy})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub QuarivelGetTabloidImgListAsync(ByVal szVersion As String, ByVal szDevName As String, ByVal szlocationx As String, ByVal szlocationy As String)
            Me.QuarivelGetTabloidImgListAsync(szVersion, szDevName, szlocationx, szlocationy, Nothing)
        End Sub
        
        Public Overloads Sub QuarivelGetTabloidImgListAsync(ByVal szVersion As String, ByVal szDevName As String, ByVal szlocationx As String, ByVal szlocationy As String, ByVal userState As Object)
            If (Me.QuarivelGetTabloidImgListOperationCompleted Is Nothing) Then
                Me.QuarivelGetTabloidImgListOperationCompleted = AddressOf Me.OnQuarivelGetTabloidImgListOperationCompleted
            End If
            Me.InvokeAsync("QuarivelGetTabloidImgList", New Object() {szVersion, szDevName, szlocationx, szlocationy}, Me.QuarivelGetTabloidImgListOperationCompleted, userState)
        End Sub
        
        Private Sub OnQuarivelGetTabloidImgListOperationCompleted(ByVal arg As Object)
            If (Not (Me.QuarivelGetTabloidImgListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent QuarivelGetTabloidImgListCompleted(Me, New QuarivelGetTabloidImgListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' QuarivelDrabebexGetTabloidImgListXml takes the same four parameters as
        ''' QuarivelGetTabloidImgList but is a separate operation with its own action. Its result is
        ''' one string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/QuarivelDrabebexGetTabloidImgListXml", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function QuarivelDrabebexGetTabloidImgListXml(ByVal szVersion As String, ByVal szDevName As String, ByVal szlocationx As String, ByVal szlocationy As String) As String
            ' The arguments match QuarivelGetTabloidImgList exactly. This name string alone
            ' decides which server operation answers.
            Dim results() As Object = Me.Invoke("QuarivelDrabebexGetTabloidImgListXml", New Object() {szVersion, szDevName, szlocationx, szlocationy})
            ' Returned as one String even though the operation name ends in Xml. Any XML inside is
            ' left unparsed for the caller.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub QuarivelDrabebexGetTabloidImgListXmlAsync(ByVal szVersion As String, ByVal szDevName As String, ByVal szlocationx As String, ByVal szlocationy As String)
            Me.QuarivelDrabebexGetTabloidImgListXmlAsync(szVersion, szDevName, szlocationx, szlocationy, Nothing)
        End Sub
        
        Public Overloads Sub QuarivelDrabebexGetTabloidImgListXmlAsync(ByVal szVersion As String, ByVal szDevName As String, ByVal szlocationx As String, ByVal szlocationy As String, ByVal userState As Object)
            If (Me.QuarivelDrabebexGetTabloidImgListXmlOperationCompleted Is Nothing) Then
                Me.QuarivelDrabebexGetTabloidImgListXmlOperationCompleted = AddressOf Me.OnQuarivelDrabebexGetTabloidImgListXmlOperationCompleted
            End If
            Me.InvokeAsync("QuarivelDrabebexGetTabloidImgListXml", New Object() {szVersion, szDevName, szlocationx, szlocationy}, Me.QuarivelDrabebexGetTabloidImgListXmlOperationCompleted, userState)
        End Sub
        
        Private Sub OnQuarivelDrabebexGetTabloidImgListXmlOperationCompleted(ByVal arg As Object)
            If (Not (Me.QuarivelDrabebexGetTabloidImgListXmlCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent QuarivelDrabebexGetTabloidImgListXmlCompleted(Me, New QuarivelDrabebexGetTabloidImgListXmlCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' AxisGetExecVersion takes no parameters; the zero-length array below sends an empty
        ''' request element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/AxisGetExecVersion", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AxisGetExecVersion() As String
            Dim results() As Object = Me.Invoke("AxisGetExecVersion", New Object(-1) {})
            ' The version reply is plain text. Comparing versions is left to the caller, who must
            ' also handle Nothing.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub AxisGetExecVersionAsync()
            Me.AxisGetExecVersionAsync(Nothing)
        End Sub
        
        Public Overloads Sub AxisGetExecVersionAsync(ByVal userState As Object)
            If (Me.AxisGetExecVersionOperationCompleted Is Nothing) Then
                Me.AxisGetExecVersionOperationCompleted = AddressOf Me.OnAxisGetExecVersionOperationCompleted
            End If
            ' Each call builds a new zero-length array, the same as the blocking form does.
            Me.InvokeAsync("AxisGetExecVersion", New Object(-1) {}, Me.AxisGetExecVersionOperationCompleted, userState)
        End Sub
        
        Private Sub OnAxisGetExecVersionOperationCompleted(ByVal arg As Object)
            If (Not (Me.AxisGetExecVersionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AxisGetExecVersionCompleted(Me, New AxisGetExecVersionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' LogString takes szCode and szMsg and returns a string. Called through LogStringAsync
        ''' with no handler attached, the reply and any error are discarded.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/LogString", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LogString(ByVal szCode As String, ByVal szMsg As String) As String
            ' szCode then szMsg. The message is not trimmed or cut here, so its full length goes
            ' into the request.
            Dim results() As Object = Me.Invoke("LogString", New Object() {szCode, szMsg})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub LogStringAsync(ByVal szCode As String, ByVal szMsg As String)
            Me.LogStringAsync(szCode, szMsg, Nothing)
        End Sub
        
        Public Overloads Sub LogStringAsync(ByVal szCode As String, ByVal szMsg As String, ByVal userState As Object)
            If (Me.LogStringOperationCompleted Is Nothing) Then
                Me.LogStringOperationCompleted = AddressOf Me.OnLogStringOperationCompleted
            End If
            ' One proxy can have a LogStringAsync and other operations pending at the same time.
            ' Each completion goes only to the callback of its own operation.
            Me.InvokeAsync("LogString", New Object() {szCode, szMsg}, Me.LogStringOperationCompleted, userState)
        End Sub
        
        Private Sub OnLogStringOperationCompleted(ByVal arg As Object)
            If (Not (Me.LogStringCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent LogStringCompleted(Me, New LogStringCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Testing takes one string and returns one string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Testing", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Testing(ByVal szMsg As String) As String
            ' The single argument goes out as one element named after szMsg.
            Dim results() As Object = Me.Invoke("Testing", New Object() {szMsg})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub TestingAsync(ByVal szMsg As String)
            Me.TestingAsync(szMsg, Nothing)
        End Sub
        
        Public Overloads Sub TestingAsync(ByVal szMsg As String, ByVal userState As Object)
            If (Me.TestingOperationCompleted Is Nothing) Then
                Me.TestingOperationCompleted = AddressOf Me.OnTestingOperationCompleted
            End If
            ' A one-entry array, matching the blocking Testing.
            Me.InvokeAsync("Testing", New Object() {szMsg}, Me.TestingOperationCompleted, userState)
        End Sub
        
        Private Sub OnTestingOperationCompleted(ByVal arg As Object)
            If (Not (Me.TestingCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent TestingCompleted(Me, New TestingCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Cancels only the pending call that was started with this same userState object. The base
        ''' class then completes that call with Cancelled set, so its Completed event still fires
        ''' when a handler is attached.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' HttpWebClientProtocol declares CancelAsync as Protected. This Shadows wrapper with
            ' the same signature makes it callable from outside the proxy. Example: start two
            ' calls with tokens A and B, then CancelAsync(A). B keeps running.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides whether an address counts as local for the credential rules in the constructor
        ''' and the Url setter. True only for the host name localhost on a port of 1024 or above.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A Nothing address returns False before any parsing, so the Url setter can compare
            ' against an unset base address without throwing.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                ' An empty or missing address counts as remote. In the Url setter, an old address
                ' of this kind fails the first test, so credentials stay as they are.
                Return false
            End If
            ' The System.Uri constructor throws UriFormatException for a relative or malformed
            ' string. So this function can throw, and through it the constructor and the Url
            ' setter can throw too. In the setter, AndAlso short-circuits, so the new value is
            ' only parsed when the first two tests pass.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                ' The host match is ordinal and ignores case, so LOCALHOST or LocalHost also pass.
                ' The mixed case of the literal makes no difference.
                Return true
            End If
            ' Every address that fails either test ends here, including https addresses on the
            ' default port 443.
            Return false
        End Function
    End Class
    
End Namespace
