Option Strict Off
Option Explicit On

Namespace WebServices1
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="WebServiceSoap", [Namespace]:="https://localhost/examhost.example/WebServices")>  _
    Partial Public Class WebService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each OperationCompleted field holds the callback that InvokeAsync calls for one
        ''' operation. It starts as Nothing, is filled on the first Async call of that operation,
        ''' and is reused by every later call on the same client object.
        ''' </summary>
        Private Email_ProfileVerificationOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Email_SecureBrowser_DownloadAccessOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Preregister_Candidate_UnknownOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Validate_MACOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The constructor sets this to False when the configured URL is judged a local service and
        ''' default credentials were switched on for it, and to True in every other case.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Reads the endpoint from configuration and decides which credentials to send. No request
        ''' goes out until one of the operation methods is called.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' The application setting URL_WebService is the only source of the endpoint, so the
            ' host is changed in configuration, not code. If the key is absent, AppSettings
            ' returns Nothing for it.
            Me.Url = System.Configuration.ConfigurationSettings.AppSettings.Item("URL_WebService")
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' UseDefaultCredentials makes each request carry the Windows credentials of the
                ' account running the program; the constructor turns it on only for a URL the base
                ' class treats as a local service.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' These four events are raised only for calls started through the Async methods. The
        ''' synchronous forms report through their return value, and the Begin/End forms through the
        ''' End call.
        ''' </summary>
        Public Event Email_ProfileVerificationCompleted As Email_ProfileVerificationCompletedEventHandler
        
        Public Event Email_SecureBrowser_DownloadAccessCompleted As Email_SecureBrowser_DownloadAccessCompletedEventHandler
        
        Public Event Preregister_Candidate_UnknownCompleted As Preregister_Candidate_UnknownCompletedEventHandler
        
        Public Event Validate_MACCompleted As Validate_MACCompletedEventHandler
        
        ''' <summary>
        ''' The attribute fixes the SOAPAction header and a wrapped document/literal body. The
        ''' request element is named after the operation, and each parameter becomes a child element
        ''' named after that parameter, so renaming a parameter changes what the service receives.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://localhost/examhost.example/WebServices/Email_ProfileVerification", RequestNamespace:="https://localhost/examhost.example/WebServices", ResponseNamespace:="https://localhost/examhost.example/WebServices", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Email_ProfileVerification(ByVal iID_User As Integer) As Boolean
            ' Invoke finds this method's SOAP attribute by the name in the string, so the string
            ' must stay equal to the method name. It blocks until the reply arrives and throws
            ' SoapException for a fault reply or WebException for a transport failure; neither is
            ' caught here.
            Dim results() As Object = Me.Invoke("Email_ProfileVerification", New Object() {iID_User})
            ' The operation has no ByRef parameters, so the reply's return value is the only entry
            ' and sits at index 0.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' This is the IAsyncResult form: it returns at once, and callback runs when the reply
        ''' arrives. EndEmail_ProfileVerification must then be given this same IAsyncResult to
        ''' obtain the value.
        ''' </summary>
        Public Function BeginEmail_ProfileVerification(ByVal iID_User As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Email_ProfileVerification", New Object() {iID_User}, callback, asyncState)
        End Function
        
        Public Function EndEmail_ProfileVerification(ByVal asyncResult As System.IAsyncResult) As Boolean
            ' EndInvoke blocks if the call is still running, and rethrows any failure the call
            ' met.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as userState, so the completed event receives Nothing there.
        ''' </summary>
        Public Overloads Sub Email_ProfileVerificationAsync(ByVal iID_User As Integer)
            Me.Email_ProfileVerificationAsync(iID_User, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState is handed back unchanged in the completed event, and CancelAsync uses it to
        ''' pick out the call. Concurrent calls therefore need distinct states to be told apart.
        ''' </summary>
        Public Overloads Sub Email_ProfileVerificationAsync(ByVal iID_User As Integer, ByVal userState As Object)
            ' The delegate is created only once per client object.
            If (Me.Email_ProfileVerificationOperationCompleted Is Nothing) Then
                Me.Email_ProfileVerificationOperationCompleted = AddressOf Me.OnEmail_ProfileVerificationOperationCompleted
            End If
            ' InvokeAsync returns immediately. Completion is posted through the synchronization
            ' context that is current at this call, so a call made on a form's thread raises the
            ' event back on that thread.
            Me.InvokeAsync("Email_ProfileVerification", New Object() {iID_User}, Me.Email_ProfileVerificationOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs once the call ends, whether it succeeded, failed or was cancelled; arg is the
        ''' InvokeCompletedEventArgs built by the base class.
        ''' </summary>
        Private Sub OnEmail_ProfileVerificationOperationCompleted(ByVal arg As Object)
            ' Email_ProfileVerificationCompletedEvent is the backing field Visual Basic creates
            ' for the event. It is Nothing while no handler is attached, and then the outcome,
            ' including any error, is dropped.
            If (Not (Me.Email_ProfileVerificationCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState pass straight into the typed args. A
                ' handler must check Error and Cancelled before it reads Result.
                RaiseEvent Email_ProfileVerificationCompleted(Me, New Email_ProfileVerificationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Uses the same wrapped document/literal binding as Email_ProfileVerification. The two
        ''' parameters are sent as two child elements, in declared order.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://localhost/examhost.example/WebServices/Email_SecureBrowser_DownloadAccess", RequestNamespace:="https://localhost/examhost.example/WebServices", ResponseNamespace:="https://localhost/examhost.example/WebServices", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Email_SecureBrowser_DownloadAccess(ByVal iID_User As Integer, ByVal bOverride_Include_SecureBrowser_DownloadLink As Boolean) As Boolean
            ' Invoke pairs this array with the parameters by position, so its order must follow
            ' the signature. The same array appears in the Begin and Async forms, and all three
            ' must change together.
            Dim results() As Object = Me.Invoke("Email_SecureBrowser_DownloadAccess", New Object() {iID_User, bOverride_Include_SecureBrowser_DownloadLink})
            Return CType(results(0),Boolean)
        End Function
        
        Public Function BeginEmail_SecureBrowser_DownloadAccess(ByVal iID_User As Integer, ByVal bOverride_Include_SecureBrowser_DownloadLink As Boolean, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Email_SecureBrowser_DownloadAccess", New Object() {iID_User, bOverride_Include_SecureBrowser_DownloadLink}, callback, asyncState)
        End Function
        
        Public Function EndEmail_SecureBrowser_DownloadAccess(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub Email_SecureBrowser_DownloadAccessAsync(ByVal iID_User As Integer, ByVal bOverride_Include_SecureBrowser_DownloadLink As Boolean)
            Me.Email_SecureBrowser_DownloadAccessAsync(iID_User, bOverride_Include_SecureBrowser_DownloadLink, Nothing)
        End Sub
        
        ''' <summary>
        ''' Follows the same path as Email_ProfileVerificationAsync: it creates the callback once,
        ''' then calls InvokeAsync with the caller's userState.
        ''' </summary>
        Public Overloads Sub Email_SecureBrowser_DownloadAccessAsync(ByVal iID_User As Integer, ByVal bOverride_Include_SecureBrowser_DownloadLink As Boolean, ByVal userState As Object)
            If (Me.Email_SecureBrowser_DownloadAccessOperationCompleted Is Nothing) Then
                Me.Email_SecureBrowser_DownloadAccessOperationCompleted = AddressOf Me.OnEmail_SecureBrowser_DownloadAccessOperationCompleted
            End If
            Me.InvokeAsync("Email_SecureBrowser_DownloadAccess", New Object() {iID_User, bOverride_Include_SecureBrowser_DownloadLink}, Me.Email_SecureBrowser_DownloadAccessOperationCompleted, userState)
        End Sub
        
        Private Sub OnEmail_SecureBrowser_DownloadAccessOperationCompleted(ByVal arg As Object)
            ' This is Nothing while no handler is attached, in which case the outcome is silently
            ' dropped.
            If (Not (Me.Email_SecureBrowser_DownloadAccessCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Email_SecureBrowser_DownloadAccessCompleted(Me, New Email_SecureBrowser_DownloadAccessCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' All twenty-four parameters travel as child elements named as declared. Valid_From,
        ''' Valid_Until and DOB are Strings, so whatever date format the caller builds is sent
        ''' unchanged.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://localhost/examhost.example/WebServices/Preregister_Candidate_Unknown", RequestNamespace:="https://localhost/examhost.example/WebServices", ResponseNamespace:="https://localhost/examhost.example/WebServices", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Preregister_Candidate_Unknown(ByVal Admin_UserID As String, ByVal Admin_Password As String, ByVal Client_CandidateID As String, ByVal Client_School_Code As String, ByVal ID_Exam As Integer, ByVal ID_Language_Prime As Integer, ByVal ID_Language_Alt As Integer, ByVal Valid_From As String, ByVal Valid_Until As String, ByVal Name_First As String, ByVal Name_Middle As String, ByVal Name_Last As String, ByVal Address1 As String, ByVal Address2 As String, ByVal City As String, ByVal State As String, ByVal Country As String, ByVal ZipCode As String, ByVal Phone_Home As String, ByVal Phone_Work As String, ByVal SSN As String, ByVal DOB As String, ByVal Email_Address As String, ByVal Test_Mode As Boolean) As String
            ' Positions must match the signature exactly. Swapping two String arguments still
            ' compiles, and each value is then sent under the other's element name.
            Dim results() As Object = Me.Invoke("Preregister_Candidate_Unknown", New Object() {Admin_UserID, Admin_Password, Client_CandidateID, Client_School_Code, ID_Exam, ID_Language_Prime, ID_Language_Alt, Valid_From, Valid_Until, Name_First, Name_Middle, Name_Last, Address1, Address2, City, State, Country, ZipCode, Phone_Home, Phone_Work, SSN, DOB, Email_Address, Test_Mode})
            ' The String reply is returned without any parsing; interpreting it is left to the
            ' caller.
            Return CType(results(0),String)
        End Function
        
        Public Function BeginPreregister_Candidate_Unknown(ByVal Admin_UserID As String, ByVal Admin_Password As String, ByVal Client_CandidateID As String, ByVal Client_School_Code As String, ByVal ID_Exam As Integer, ByVal ID_Language_Prime As Integer, ByVal ID_Language_Alt As Integer, ByVal Valid_From As String, ByVal Valid_Until As String, ByVal Name_First As String, ByVal Name_Middle As String, ByVal Name_Last As String, ByVal Address1 As String, ByVal Address2 As String, ByVal City As String, ByVal State As String, ByVal Country As String, ByVal ZipCode As String, ByVal Phone_Home As String, ByVal Phone_Work As String, ByVal SSN As String, ByVal DOB As String, ByVal Email_Address As String, ByVal Test_Mode As Boolean, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Second copy of the argument array, which must stay in the same order as the
            ' synchronous form.
            Return Me.BeginInvoke("Preregister_Candidate_Unknown", New Object() {Admin_UserID, Admin_Password, Client_CandidateID, Client_School_Code, ID_Exam, ID_Language_Prime, ID_Language_Alt, Valid_From, Valid_Until, Name_First, Name_Middle, Name_Last, Address1, Address2, City, State, Country, ZipCode, Phone_Home, Phone_Work, SSN, DOB, Email_Address, Test_Mode}, callback, asyncState)
        End Function
        
        Public Function EndPreregister_Candidate_Unknown(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub Preregister_Candidate_UnknownAsync(ByVal Admin_UserID As String, ByVal Admin_Password As String, ByVal Client_CandidateID As String, ByVal Client_School_Code As String, ByVal ID_Exam As Integer, ByVal ID_Language_Prime As Integer, ByVal ID_Language_Alt As Integer, ByVal Valid_From As String, ByVal Valid_Until As String, ByVal Name_First As String, ByVal Name_Middle As String, ByVal Name_Last As String, ByVal Address1 As String, ByVal Address2 As String, ByVal City As String, ByVal State As String, ByVal Country As String, ByVal ZipCode As String, ByVal Phone_Home As String, ByVal Phone_Work As String, ByVal SSN As String, ByVal DOB As String, ByVal Email_Address As String, ByVal Test_Mode As Boolean)
            Me.Preregister_Candidate_UnknownAsync(Admin_UserID, Admin_Password, Client_CandidateID, Client_School_Code, ID_Exam, ID_Language_Prime, ID_Language_Alt, Valid_From, Valid_Until, Name_First, Name_Middle, Name_Last, Address1, Address2, City, State, Country, ZipCode, Phone_Home, Phone_Work, SSN, DOB, Email_Address, Test_Mode, Nothing)
        End Sub
        
        Public Overloads Sub Preregister_Candidate_UnknownAsync(ByVal Admin_UserID As String, ByVal Admin_Password As String, ByVal Client_CandidateID As String, ByVal Client_School_Code As String, ByVal ID_Exam As Integer, ByVal ID_Language_Prime As Integer, ByVal ID_Language_Alt As Integer, ByVal Valid_From As String, ByVal Valid_Until As String, ByVal Name_First As String, ByVal Name_Middle As String, ByVal Name_Last As String, ByVal Address1 As String, ByVal Address2 As String, ByVal City As String, ByVal State As String, ByVal Country As String, ByVal ZipCode As String, ByVal Phone_Home As String, ByVal Phone_Work As String, ByVal SSN As String, ByVal DOB As String, ByVal Email_Address As String, ByVal Test_Mode As Boolean, ByVal userState As Object)
            If (Me.Preregister_Candidate_UnknownOperationCompleted Is Nothing) Then
                Me.Preregister_Candidate_UnknownOperationCompleted = AddressOf Me.OnPreregister_Candidate_UnknownOperationCompleted
            End If
            ' Third copy of the argument array, which must stay in step with the other two.
            Me.InvokeAsync("Preregister_Candidate_Unknown", New Object() {Admin_UserID, Admin_Password, Client_CandidateID, Client_School_Code, ID_Exam, ID_Language_Prime, ID_Language_Alt, Valid_From, Valid_Until, Name_First, Name_Middle, Name_Last, Address1, Address2, City, State, Country, ZipCode, Phone_Home, Phone_Work, SSN, DOB, Email_Address, Test_Mode}, Me.Preregister_Candidate_UnknownOperationCompleted, userState)
        End Sub
        
        Private Sub OnPreregister_Candidate_UnknownOperationCompleted(ByVal arg As Object)
            If (Not (Me.Preregister_Candidate_UnknownCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Preregister_Candidate_UnknownCompleted(Me, New Preregister_Candidate_UnknownCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes one String and returns one String, each carried as a single element inside the
        ''' wrapped request and response.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://localhost/examhost.example/WebServices/Validate_MAC", RequestNamespace:="https://localhost/examhost.example/WebServices", ResponseNamespace:="https://localhost/examhost.example/WebServices", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Validate_MAC(ByVal sMAC_Address As String) As String
            ' A fault reply surfaces here as SoapException, and an unreachable host as
            ' WebException. Callers of Validate_MAC must handle both.
            Dim results() As Object = Me.Invoke("Validate_MAC", New Object() {sMAC_Address})
            Return CType(results(0),String)
        End Function
        
        Public Function BeginValidate_MAC(ByVal sMAC_Address As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Validate_MAC", New Object() {sMAC_Address}, callback, asyncState)
        End Function
        
        Public Function EndValidate_MAC(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub Validate_MACAsync(ByVal sMAC_Address As String)
            Me.Validate_MACAsync(sMAC_Address, Nothing)
        End Sub
        
        Public Overloads Sub Validate_MACAsync(ByVal sMAC_Address As String, ByVal userState As Object)
            If (Me.Validate_MACOperationCompleted Is Nothing) Then
                Me.Validate_MACOperationCompleted = AddressOf Me.OnValidate_MACOperationCompleted
            End If
            ' Same lazy-callback flow as the other Async methods, with sMAC_Address as the only
            ' argument.
            Me.InvokeAsync("Validate_MAC", New Object() {sMAC_Address}, Me.Validate_MACOperationCompleted, userState)
        End Sub
        
        Private Sub OnValidate_MACOperationCompleted(ByVal arg As Object)
            If (Not (Me.Validate_MACCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Validate_MACCompleted(Me, New Validate_MACCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The base CancelAsync is Protected, and this Shadows member exposes it publicly. A
        ''' cancelled call still raises its completed event, with Cancelled set to True, so reading
        ''' Result there throws.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Partial Class Email_ProfileVerificationCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the reply array exactly as InvokeCompletedEventArgs supplied it; only index 0 is
        ''' ever read.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The Friend constructor lets only this assembly create the args. It passes the error,
        ''' cancel flag and state on to AsyncCompletedEventArgs.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                ' RaiseExceptionIfNecessary throws TargetInvocationException wrapping Error if the
                ' call failed, or InvalidOperationException if it was cancelled. Result therefore
                ' yields a value only after a success.
                Me.RaiseExceptionIfNecessary
                ' Reached only on success, when index 0 holds the Boolean return value.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Partial Class Email_SecureBrowser_DownloadAccessCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                ' Uses the same guard as Email_ProfileVerificationCompletedEventArgs.Result, so a
                ' failed or cancelled call throws here instead of returning False.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Partial Class Preregister_Candidate_UnknownCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' Throws on failure or cancellation, so a handler that reads Result without
                ' checking e.Error first ends in an exception.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Partial Class Validate_MACCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' The same guard applies: the Validate_MAC reply string is returned only for a
                ' call that completed without error or cancellation.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for Email_ProfileVerificationCompleted; sender is the WebService client
    ''' whose Async call finished.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433")>  _
    Public Delegate Sub Email_ProfileVerificationCompletedEventHandler(ByVal sender As Object, ByVal e As Email_ProfileVerificationCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433")>  _
    Public Delegate Sub Email_SecureBrowser_DownloadAccessCompletedEventHandler(ByVal sender As Object, ByVal e As Email_SecureBrowser_DownloadAccessCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433")>  _
    Public Delegate Sub Preregister_Candidate_UnknownCompletedEventHandler(ByVal sender As Object, ByVal e As Preregister_Candidate_UnknownCompletedEventArgs)
    
    ''' <summary>
    ''' Handler signature for Validate_MACCompleted; e.Result holds the service's String reply once
    ''' Error and Cancelled are checked.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433")>  _
    Public Delegate Sub Validate_MACCompletedEventHandler(ByVal sender As Object, ByVal e As Validate_MACCompletedEventArgs)
    
End Namespace
