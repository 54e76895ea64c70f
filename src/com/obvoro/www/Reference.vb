' Wraps eight SOAP operations of a remote web service in a client class built on
' SoapHttpClientProtocol, and offers each one in two forms. The blocking form passes positional
' arguments to Invoke and unpacks the returned object array. The asynchronous form passes the same
' arguments to InvokeAsync with a lazily created SendOrPostCallback. That callback's private
' handler wraps the library's InvokeCompletedEventArgs in a typed args class and raises the
' matching event. Url and UseDefaultCredentials are shadowed and share the
' useDefaultCredentialsSetExplicitly flag, so default credentials switched on for a localhost
' endpoint are dropped once the URL moves elsewhere, unless the caller set them.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace com.obvoro.www
    
    ''' <summary>
    ''' The binding name ties this class to the "ServiceSoap" binding of the service description.
    ''' DebuggerStepThrough makes the debugger step over these members. DesignerCategory("code")
    ''' keeps the designer from opening the class as a component surface.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ServiceSoap", [Namespace]:="http://www.obvoro.com/")>  _
    Public Class Service
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each operation has one callback field, and each stays Nothing until that operation's
        ''' first asynchronous call creates it. Later calls reuse the same delegate.
        ''' </summary>
        Private getAdOperationCompleted As System.Threading.SendOrPostCallback
        
        Private LastMessageOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ExtendedDemographicsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ServerFlagsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ClickThruOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AddKeyExOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetKeyByEmailOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetKeyByIdOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' False only while default credentials were switched on by the localhost check and never
        ''' set by a caller. While it is False, the Url setter may switch them off again. Any caller
        ''' assignment through the shadowed UseDefaultCredentials property makes it True for good.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        Public Sub New()
            MyBase.New
            ' The endpoint is read from application settings and assigned through the shadowed Url
            ' property, not MyBase.Url. The credential branch that follows then reads the URL that
            ' is already in place.
            Me.Url = My.MySettings.Default.encryptedMail_com_obvoro_www_Service
            ' For example, a settings URL with host localhost and port 8080 takes the first
            ' branch. One with a remote host, or localhost on port 80, takes the Else branch.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This goes through the shadowed setter, which marks the flag True. The next line
                ' must therefore run after it to reset the flag; with the order reversed, the flag
                ' would stay True and the Url setter would never undo this automatic choice.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' A non-local starting URL counts as an explicit choice. Later URL changes then
                ' leave the credentials as the base class has them.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows rather than Overrides, so the credential check runs only when the property is
        ''' used through a variable typed as this class. Code holding a base-class reference reaches
        ''' MyBase.Url directly and skips the check.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three conditions must hold. The current URL is local, the credentials were
                ' switched on automatically, and the new URL is not local. For example, starting
                ' at localhost:8080 and assigning a remote URL turns default credentials off.
                ' Assigning localhost:9000 instead keeps them on, and a prior explicit
                ' UseDefaultCredentials assignment blocks the change entirely.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes MyBase directly so that the automatic reversal does not pass through
                    ' the shadowed setter and mark the flag as explicitly set.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The URL is stored only after the check, because the check needs the old value
                ' from MyBase.Url to compare against the incoming value.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadowed only to record that the caller made a choice. The value itself is kept in the
        ''' base class.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Set even when the assigned value equals the current one, so any caller
                ' assignment stops the Url setter from adjusting credentials afterward.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Each event is raised by its operation's private completion handler when an asynchronous
        ''' call finishes, whether it succeeded, failed or was cancelled. Handlers tell these cases
        ''' apart through Error and Cancelled on the args.
        ''' </summary>
        Public Event getAdCompleted As getAdCompletedEventHandler
        
        Public Event LastMessageCompleted As LastMessageCompletedEventHandler
        
        Public Event ExtendedDemographicsCompleted As ExtendedDemographicsCompletedEventHandler
        
        Public Event ServerFlagsCompleted As ServerFlagsCompletedEventHandler
        
        Public Event ClickThruCompleted As ClickThruCompletedEventHandler
        
        Public Event AddKeyExCompleted As AddKeyExCompletedEventHandler
        
        Public Event GetKeyByEmailCompleted As GetKeyByEmailCompletedEventHandler
        
        Public Event GetKeyByIdCompleted As GetKeyByIdCompletedEventHandler
        
        ''' <summary>
        ''' The SOAP action and namespaces set the exact request message. Invoke finds this
        ''' attribute through the method name string passed to it, so renaming the method without
        ''' changing that string breaks the call.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.obvoro.com/getAd", RequestNamespace:="http://www.obvoro.com/", ResponseNamespace:="http://www.obvoro.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getAd(ByVal customerId As Integer, ByVal userId As Integer) As String
            ' The array order must match the parameter order in the signature, because arguments
            ' are serialized by position. The first element of the returned array is the
            ' operation's return value.
            Dim results() As Object = Me.Invoke("getAd", New Object() {customerId, userId})
            ' With Option Strict Off this is a runtime conversion. A missing element in the
            ' response comes back as Nothing rather than throwing here.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub getAdAsync(ByVal customerId As Integer, ByVal userId As Integer)
            Me.getAdAsync(customerId, userId, Nothing)
        End Sub
        
        ''' <summary>
        ''' The userState object passed to the base class identifies this call to CancelAsync, and
        ''' it comes back on the completed event args.
        ''' </summary>
        Public Overloads Sub getAdAsync(ByVal customerId As Integer, ByVal userId As Integer, ByVal userState As Object)
            ' The delegate is created once per client instance and reused for every later getAd
            ' call.
            If (Me.getAdOperationCompleted Is Nothing) Then
                Me.getAdOperationCompleted = AddressOf Me.OngetAdOperationCompleted
            End If
            ' Returns right away; the handler below runs when the response arrives or the call
            ' fails.
            Me.InvokeAsync("getAd", New Object() {customerId, userId}, Me.getAdOperationCompleted, userState)
        End Sub
        
        Private Sub OngetAdOperationCompleted(ByVal arg As Object)
            ' getAdCompletedEvent is the backing field Visual Basic creates for the event. Testing
            ' it skips building the args when no handler is attached.
            If (Not (Me.getAdCompletedEvent) Is Nothing) Then
                ' InvokeAsync always passes InvokeCompletedEventArgs to this callback, so the cast
                ' does not fail in this path.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results is passed as given even when Error is set. The typed args only index
                ' into it when Result is read, after checking for an error.
                RaiseEvent getAdCompleted(Me, New getAdCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.obvoro.com/LastMessage", RequestNamespace:="http://www.obvoro.com/", ResponseNamespace:="http://www.obvoro.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LastMessage() As String
            ' New Object(-1) {} is an empty array, because the upper bound -1 gives zero elements.
            ' The operation takes no parameters.
            Dim results() As Object = Me.Invoke("LastMessage", New Object(-1) {})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub LastMessageAsync()
            Me.LastMessageAsync(Nothing)
        End Sub
        
        Public Overloads Sub LastMessageAsync(ByVal userState As Object)
            If (Me.LastMessageOperationCompleted Is Nothing) Then
                Me.LastMessageOperationCompleted = AddressOf Me.OnLastMessageOperationCompleted
            End If
            Me.InvokeAsync("LastMessage", New Object(-1) {}, Me.LastMessageOperationCompleted, userState)
        End Sub
        
        Private Sub OnLastMessageOperationCompleted(ByVal arg As Object)
            If (Not (Me.LastMessageCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent LastMessageCompleted(Me, New LastMessageCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.obvoro.com/ExtendedDemographics", RequestNamespace:="http://www.obvoro.com/", ResponseNamespace:="http://www.obvoro.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub ExtendedDemographics(ByVal ID As Integer, ByVal maritalStatus As String, ByVal ageRange As String, ByVal incomeLevel As String, ByVal profession As String)
            ' The result of Invoke is discarded because the operation returns nothing. A SOAP
            ' fault still surfaces as an exception from Invoke.
            Me.Invoke("ExtendedDemographics", New Object() {ID, maritalStatus, ageRange, incomeLevel, profession})
        End Sub
        
        Public Overloads Sub ExtendedDemographicsAsync(ByVal ID As Integer, ByVal maritalStatus As String, ByVal ageRange As String, ByVal incomeLevel As String, ByVal profession As String)
            Me.ExtendedDemographicsAsync(ID, maritalStatus, ageRange, incomeLevel, profession, Nothing)
        End Sub
        
        Public Overloads Sub ExtendedDemographicsAsync(ByVal ID As Integer, ByVal maritalStatus As String, ByVal ageRange As String, ByVal incomeLevel As String, ByVal profession As String, ByVal userState As Object)
            If (Me.ExtendedDemographicsOperationCompleted Is Nothing) Then
                Me.ExtendedDemographicsOperationCompleted = AddressOf Me.OnExtendedDemographicsOperationCompleted
            End If
            Me.InvokeAsync("ExtendedDemographics", New Object() {ID, maritalStatus, ageRange, incomeLevel, profession}, Me.ExtendedDemographicsOperationCompleted, userState)
        End Sub
        
        Private Sub OnExtendedDemographicsOperationCompleted(ByVal arg As Object)
            If (Not (Me.ExtendedDemographicsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' There is no return value to expose, so the plain AsyncCompletedEventArgs is used
                ' instead of a typed subclass, as with ClickThru.
                RaiseEvent ExtendedDemographicsCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.obvoro.com/ServerFlags", RequestNamespace:="http://www.obvoro.com/", ResponseNamespace:="http://www.obvoro.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ServerFlags() As String
            Dim results() As Object = Me.Invoke("ServerFlags", New Object(-1) {})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ServerFlagsAsync()
            Me.ServerFlagsAsync(Nothing)
        End Sub
        
        Public Overloads Sub ServerFlagsAsync(ByVal userState As Object)
            If (Me.ServerFlagsOperationCompleted Is Nothing) Then
                Me.ServerFlagsOperationCompleted = AddressOf Me.OnServerFlagsOperationCompleted
            End If
            Me.InvokeAsync("ServerFlags", New Object(-1) {}, Me.ServerFlagsOperationCompleted, userState)
        End Sub
        
        Private Sub OnServerFlagsOperationCompleted(ByVal arg As Object)
            If (Not (Me.ServerFlagsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ServerFlagsCompleted(Me, New ServerFlagsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.obvoro.com/ClickThru", RequestNamespace:="http://www.obvoro.com/", ResponseNamespace:="http://www.obvoro.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub ClickThru(ByVal axRef As String)
            ' The single string is sent as is, and nothing is read back from the response.
            Me.Invoke("ClickThru", New Object() {axRef})
        End Sub
        
        Public Overloads Sub ClickThruAsync(ByVal axRef As String)
            Me.ClickThruAsync(axRef, Nothing)
        End Sub
        
        Public Overloads Sub ClickThruAsync(ByVal axRef As String, ByVal userState As Object)
            If (Me.ClickThruOperationCompleted Is Nothing) Then
                Me.ClickThruOperationCompleted = AddressOf Me.OnClickThruOperationCompleted
            End If
            Me.InvokeAsync("ClickThru", New Object() {axRef}, Me.ClickThruOperationCompleted, userState)
        End Sub
        
        Private Sub OnClickThruOperationCompleted(ByVal arg As Object)
            If (Not (Me.ClickThruCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ClickThruCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.obvoro.com/AddKeyEx", RequestNamespace:="http://www.obvoro.com/", ResponseNamespace:="http://www.obvoro.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AddKeyEx(ByVal email As String, ByVal publicKey As String, ByVal gender As String, ByVal countryCode As String, ByVal postalCode As String, ByRef msg As String) As Integer
            ' The response array carries two values: the integer return value at index 0 and the
            ' updated msg at index 1.
            Dim results() As Object = Me.Invoke("AddKeyEx", New Object() {email, publicKey, gender, countryCode, postalCode, msg})
            ' msg is assigned before the return so that the caller's variable is updated even
            ' though the function result comes from the same array.
            msg = CType(results(1),String)
            Return CType(results(0),Integer)
        End Function
        
        ''' <summary>
        ''' Here msg is ByVal because an asynchronous call cannot write back to the caller's
        ''' variable. The returned msg is read from AddKeyExCompletedEventArgs.msg instead.
        ''' </summary>
        Public Overloads Sub AddKeyExAsync(ByVal email As String, ByVal publicKey As String, ByVal gender As String, ByVal countryCode As String, ByVal postalCode As String, ByVal msg As String)
            Me.AddKeyExAsync(email, publicKey, gender, countryCode, postalCode, msg, Nothing)
        End Sub
        
        Public Overloads Sub AddKeyExAsync(ByVal email As String, ByVal publicKey As String, ByVal gender As String, ByVal countryCode As String, ByVal postalCode As String, ByVal msg As String, ByVal userState As Object)
            If (Me.AddKeyExOperationCompleted Is Nothing) Then
                Me.AddKeyExOperationCompleted = AddressOf Me.OnAddKeyExOperationCompleted
            End If
            Me.InvokeAsync("AddKeyEx", New Object() {email, publicKey, gender, countryCode, postalCode, msg}, Me.AddKeyExOperationCompleted, userState)
        End Sub
        
        Private Sub OnAddKeyExOperationCompleted(ByVal arg As Object)
            If (Not (Me.AddKeyExCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' AddKeyExCompletedEventArgs reads index 0 for Result and index 1 for msg,
                ' matching the layout used by the blocking AddKeyEx.
                RaiseEvent AddKeyExCompleted(Me, New AddKeyExCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.obvoro.com/GetKeyByEmail", RequestNamespace:="http://www.obvoro.com/", ResponseNamespace:="http://www.obvoro.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetKeyByEmail(ByVal email As String) As String
            ' A lookup by a single string argument; the matching string comes back as the first
            ' element.
            Dim results() As Object = Me.Invoke("GetKeyByEmail", New Object() {email})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetKeyByEmailAsync(ByVal email As String)
            Me.GetKeyByEmailAsync(email, Nothing)
        End Sub
        
        Public Overloads Sub GetKeyByEmailAsync(ByVal email As String, ByVal userState As Object)
            If (Me.GetKeyByEmailOperationCompleted Is Nothing) Then
                Me.GetKeyByEmailOperationCompleted = AddressOf Me.OnGetKeyByEmailOperationCompleted
            End If
            Me.InvokeAsync("GetKeyByEmail", New Object() {email}, Me.GetKeyByEmailOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetKeyByEmailOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetKeyByEmailCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetKeyByEmailCompleted(Me, New GetKeyByEmailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.obvoro.com/GetKeyById", RequestNamespace:="http://www.obvoro.com/", ResponseNamespace:="http://www.obvoro.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetKeyById(ByVal id As Integer) As String
            ' Same pattern as GetKeyByEmail, but keyed by an integer.
            Dim results() As Object = Me.Invoke("GetKeyById", New Object() {id})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetKeyByIdAsync(ByVal id As Integer)
            Me.GetKeyByIdAsync(id, Nothing)
        End Sub
        
        Public Overloads Sub GetKeyByIdAsync(ByVal id As Integer, ByVal userState As Object)
            If (Me.GetKeyByIdOperationCompleted Is Nothing) Then
                Me.GetKeyByIdOperationCompleted = AddressOf Me.OnGetKeyByIdOperationCompleted
            End If
            Me.InvokeAsync("GetKeyById", New Object() {id}, Me.GetKeyByIdOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetKeyByIdOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetKeyByIdCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetKeyByIdCompleted(Me, New GetKeyByIdCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Forwards to the base class. Only a pending call started with the same userState object
        ''' is cancelled, and its completed event then reports Cancelled as True.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing returns False early, so the Uri constructor never receives a null reference.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A non-empty string that is not an absolute URI makes the Uri constructor throw
            ' UriFormatException. That exception passes up through the constructor or the Url
            ' setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getAdCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the response array as received. The Result property reads it by position.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly, such as the completion handlers above, creates
        ''' these args.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' RaiseExceptionIfNecessary throws InvalidOperationException if the call was
                ' cancelled and TargetInvocationException wrapping Error if it failed, so a failed
                ' call never reaches the array index.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class LastMessageCompletedEventArgs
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ServerFlagsCompletedEventArgs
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class AddKeyExCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' The integer return value of AddKeyEx. Under Option Strict Off, the CType converts the
        ''' boxed element at runtime.
        ''' </summary>
        Public ReadOnly Property Result() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Integer)
            End Get
        End Property
        
        ''' <summary>
        ''' The msg value returned by the service, at index 1. Like Result, it throws instead if the
        ''' call failed or was cancelled.
        ''' </summary>
        Public ReadOnly Property msg() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetKeyByEmailCompletedEventArgs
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetKeyByIdCompletedEventArgs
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
    ''' Each handler signature takes the sender, which is the Service instance raising the event,
    ''' and the args type its completion handler builds.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub getAdCompletedEventHandler(ByVal sender As Object, ByVal e As getAdCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub LastMessageCompletedEventHandler(ByVal sender As Object, ByVal e As LastMessageCompletedEventArgs)
    
    ''' <summary>
    ''' The two operations with no return value take the base AsyncCompletedEventArgs, which carries
    ''' only Error, Cancelled and UserState.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub ExtendedDemographicsCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub ServerFlagsCompletedEventHandler(ByVal sender As Object, ByVal e As ServerFlagsCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub ClickThruCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub AddKeyExCompletedEventHandler(ByVal sender As Object, ByVal e As AddKeyExCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub GetKeyByEmailCompletedEventHandler(ByVal sender As Object, ByVal e As GetKeyByEmailCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub GetKeyByIdCompletedEventHandler(ByVal sender As Object, ByVal e As GetKeyByIdCompletedEventArgs)
    
End Namespace
