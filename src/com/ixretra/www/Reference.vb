Option Strict On
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace com.ixretra.www
  
  ''' <summary>
  ''' Client for a SOAP RPC service. Each operation has a blocking method that calls Invoke and
  ''' returns the first result as a string, plus two Async overloads that call InvokeAsync and,
  ''' through a private callback, raise a Completed event with typed arguments. Url and
  ''' UseDefaultCredentials are shadowed so credentials follow the address unless the caller sets
  ''' them.
  ''' </summary>
  <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
   System.Diagnostics.DebuggerStepThroughAttribute(),  _
   System.ComponentModel.DesignerCategoryAttribute("code"),  _
   System.Web.Services.WebServiceBindingAttribute(Name:="salmon-serverBinding", [Namespace]:="uri:helloworld")>  _
  Public Class salmonserver
    Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
    
    ''' <summary>
    ''' Each callback delegate is created on the first async call of its operation and reused
    ''' afterwards.
    ''' </summary>
    Private LoginOperationCompleted As System.Threading.SendOrPostCallback
    
    Private UpdateProfileOperationCompleted As System.Threading.SendOrPostCallback
    
    Private UpdateHashOperationCompleted As System.Threading.SendOrPostCallback
    
    Private AddUserOperationCompleted As System.Threading.SendOrPostCallback
    
    ''' <summary>
    ''' False only while the constructor's own choice of default credentials for a local address is
    ''' in effect; once True, the Url setter no longer changes credentials.
    ''' </summary>
    Private useDefaultCredentialsSetExplicitly As Boolean
    
    '''<remarks/>
    Public Sub New()
      MyBase.New
      Me.Url = Global.IxreTra.Properties.Settings.Default.TelleVel_com_ixretra_www_salmon_server
      ' A localhost address on port 1024 or above gets default credentials automatically, marked
      ' as not explicit so that a later move to a non-local Url can undo it. Any other address
      ' sets the flag True, so the Url setter never touches credentials.
      If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
        Me.UseDefaultCredentials = true
        Me.useDefaultCredentialsSetExplicitly = false
      Else
        Me.useDefaultCredentialsSetExplicitly = true
      End If
    End Sub
    
    ''' <summary>
    ''' Shadows the base Url so that a change of address can drop credentials the constructor turned
    ''' on automatically.
    ''' </summary>
    Public Shadows Property Url() As String
      Get
        Return MyBase.Url
      End Get
      Set
        ' Example: starting on localhost port 8080 with the constructor's automatic credentials,
        ' setting a non-local address turns UseDefaultCredentials off; if the caller had set
        ' UseDefaultCredentials itself, that setting is kept.
        If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
              AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
              AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
          MyBase.UseDefaultCredentials = false
        End If
        MyBase.Url = value
      End Set
    End Property
    
    Public Shadows Property UseDefaultCredentials() As Boolean
      Get
        Return MyBase.UseDefaultCredentials
      End Get
      Set
        MyBase.UseDefaultCredentials = value
        ' Any assignment, even of the current value, counts as explicit and disables the reset in
        ' the Url setter.
        Me.useDefaultCredentialsSetExplicitly = true
      End Set
    End Property
    
    '''<remarks/>
    Public Event LoginCompleted As LoginCompletedEventHandler
    
    '''<remarks/>
    Public Event UpdateProfileCompleted As UpdateProfileCompletedEventHandler
    
    '''<remarks/>
    Public Event UpdateHashCompleted As UpdateHashCompletedEventHandler
    
    '''<remarks/>
    Public Event AddUserCompleted As AddUserCompletedEventHandler
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapRpcMethodAttribute("uri:Service/Login", RequestNamespace:="uri:Service", ResponseNamespace:="uri:Service")>  _
    Public Function Login(ByVal user As String, ByVal passHash As String, ByVal lastSaveDate As String) As <System.Xml.Serialization.SoapElementAttribute("return")> String
      ' Arguments are sent in array order, matching the parameter order of the RPC method;
      ' results(0) is the return element, cast to String under Option Strict.
      Dim results() As Object = Me.Invoke("Login", New Object() {user, passHash, lastSaveDate})
      Return CType(results(0),String)
    End Function
    
    '''<remarks/>
    Public Overloads Sub LoginAsync(ByVal user As String, ByVal passHash As String, ByVal lastSaveDate As String)
      Me.LoginAsync(user, passHash, lastSaveDate, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub LoginAsync(ByVal user As String, ByVal passHash As String, ByVal lastSaveDate As String, ByVal userState As Object)
      If (Me.LoginOperationCompleted Is Nothing) Then
        Me.LoginOperationCompleted = AddressOf Me.OnLoginOperationCompleted
      End If
      ' userState travels unchanged to the completed event arguments, letting a caller tell
      ' concurrent calls apart and cancel one of them through CancelAsync.
      Me.InvokeAsync("Login", New Object() {user, passHash, lastSaveDate}, Me.LoginOperationCompleted, userState)
    End Sub
    
    Private Sub OnLoginOperationCompleted(ByVal arg As Object)
      ' LoginCompletedEvent is the backing delegate Visual Basic declares for the LoginCompleted
      ' event; when nobody has subscribed, no arguments are built and the result is dropped.
      If (Not (Me.LoginCompletedEvent) Is Nothing) Then
        Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
        ' The raw InvokeCompletedEventArgs are repacked so handlers get Result as a String, along
        ' with Error, Cancelled and UserState.
        RaiseEvent LoginCompleted(Me, New LoginCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
      End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapRpcMethodAttribute("uri:Service/UpdateProfile", RequestNamespace:="uri:Service", ResponseNamespace:="uri:Service")>  _
    Public Function UpdateProfile(ByVal user As String, ByVal passHash As String, ByVal newProfile As String) As <System.Xml.Serialization.SoapElementAttribute("return")> String
      ' Blocks until the reply arrives; a SOAP fault or network failure surfaces as an exception
      ' from Invoke rather than as a return value.
      Dim results() As Object = Me.Invoke("UpdateProfile", New Object() {user, passHash, newProfile})
      Return CType(results(0),String)
    End Function
    
    '''<remarks/>
    Public Overloads Sub UpdateProfileAsync(ByVal user As String, ByVal passHash As String, ByVal newProfile As String)
      Me.UpdateProfileAsync(user, passHash, newProfile, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub UpdateProfileAsync(ByVal user As String, ByVal passHash As String, ByVal newProfile As String, ByVal userState As Object)
      If (Me.UpdateProfileOperationCompleted Is Nothing) Then
        Me.UpdateProfileOperationCompleted = AddressOf Me.OnUpdateProfileOperationCompleted
      End If
      ' Reuses the lazily created UpdateProfileOperationCompleted callback, so every UpdateProfile
      ' call reports through the same UpdateProfileCompleted event.
      Me.InvokeAsync("UpdateProfile", New Object() {user, passHash, newProfile}, Me.UpdateProfileOperationCompleted, userState)
    End Sub
    
    Private Sub OnUpdateProfileOperationCompleted(ByVal arg As Object)
      If (Not (Me.UpdateProfileCompletedEvent) Is Nothing) Then
        Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
        RaiseEvent UpdateProfileCompleted(Me, New UpdateProfileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
      End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapRpcMethodAttribute("uri:Service/UpdateProfile", RequestNamespace:="uri:Service", ResponseNamespace:="uri:Service")>  _
    Public Function UpdateHash(ByVal user As String, ByVal passHash As String, ByVal newHash As String) As <System.Xml.Serialization.SoapElementAttribute("return")> String
      ' Takes the current passHash alongside newHash and returns the server's reply string from
      ' results(0).
      Dim results() As Object = Me.Invoke("UpdateHash", New Object() {user, passHash, newHash})
      Return CType(results(0),String)
    End Function
    
    '''<remarks/>
    Public Overloads Sub UpdateHashAsync(ByVal user As String, ByVal passHash As String, ByVal newHash As String)
      Me.UpdateHashAsync(user, passHash, newHash, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub UpdateHashAsync(ByVal user As String, ByVal passHash As String, ByVal newHash As String, ByVal userState As Object)
      If (Me.UpdateHashOperationCompleted Is Nothing) Then
        Me.UpdateHashOperationCompleted = AddressOf Me.OnUpdateHashOperationCompleted
      End If
      Me.InvokeAsync("UpdateHash", New Object() {user, passHash, newHash}, Me.UpdateHashOperationCompleted, userState)
    End Sub
    
    Private Sub OnUpdateHashOperationCompleted(ByVal arg As Object)
      If (Not (Me.UpdateHashCompletedEvent) Is Nothing) Then
        Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
        RaiseEvent UpdateHashCompleted(Me, New UpdateHashCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
      End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapRpcMethodAttribute("uri:Service/AddUser", RequestNamespace:="uri:Service", ResponseNamespace:="uri:Service")>  _
    Public Function AddUser(ByVal user As String, ByVal email As String, ByVal passHash As String, ByVal profile As String) As <System.Xml.Serialization.SoapElementAttribute("return")> String
      ' Unlike the other operations, this sends four arguments: user, email, passHash and profile,
      ' in that order.
      Dim results() As Object = Me.Invoke("AddUser", New Object() {user, email, passHash, profile})
      Return CType(results(0),String)
    End Function
    
    '''<remarks/>
    Public Overloads Sub AddUserAsync(ByVal user As String, ByVal email As String, ByVal passHash As String, ByVal profile As String)
      Me.AddUserAsync(user, email, passHash, profile, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub AddUserAsync(ByVal user As String, ByVal email As String, ByVal passHash As String, ByVal profile As String, ByVal userState As Object)
      If (Me.AddUserOperationCompleted Is Nothing) Then
        Me.AddUserOperationCompleted = AddressOf Me.OnAddUserOperationCompleted
      End If
      Me.InvokeAsync("AddUser", New Object() {user, email, passHash, profile}, Me.AddUserOperationCompleted, userState)
    End Sub
    
    Private Sub OnAddUserOperationCompleted(ByVal arg As Object)
      If (Not (Me.AddUserCompletedEvent) Is Nothing) Then
        Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
        RaiseEvent AddUserCompleted(Me, New AddUserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
      End If
    End Sub
    
    '''<remarks/>
    Public Shadows Sub CancelAsync(ByVal userState As Object)
      ' Forwards to the base class, which stops the pending call started with the same userState;
      ' that call's Completed event then arrives with Cancelled set.
      MyBase.CancelAsync(userState)
    End Sub
    
    Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
      If ((url Is Nothing)  _
                  OrElse (url Is String.Empty)) Then
        Return false
      End If
      Dim wsUri As System.Uri = New System.Uri(url)
      If ((wsUri.Port >= 1024)  _
                  AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
        Return true
      End If
      Return false
    End Function
  End Class
  
  '''<remarks/>
  <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
   System.Diagnostics.DebuggerStepThroughAttribute(),  _
   System.ComponentModel.DesignerCategoryAttribute("code")>  _
  Public Class LoginCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' Holds the values unpacked from the response; Result reads only index 0.
    ''' </summary>
    Private results() As Object
    
    ''' <summary>
    ''' Friend, so only code in this assembly, such as the client's completion callbacks, creates
    ''' these arguments.
    ''' </summary>
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
      MyBase.New(exception, cancelled, userState)
      Me.results = results
    End Sub
    
    '''<remarks/>
    Public ReadOnly Property Result() As String
      Get
        ' RaiseExceptionIfNecessary throws when the call failed or was cancelled, so handlers
        ' check Error and Cancelled before reading Result.
        Me.RaiseExceptionIfNecessary
        Return CType(Me.results(0),String)
      End Get
    End Property
  End Class
  
  '''<remarks/>
  <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
   System.Diagnostics.DebuggerStepThroughAttribute(),  _
   System.ComponentModel.DesignerCategoryAttribute("code")>  _
  Public Class UpdateProfileCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
      MyBase.New(exception, cancelled, userState)
      Me.results = results
    End Sub
    
    '''<remarks/>
    Public ReadOnly Property Result() As String
      Get
        ' As in LoginCompletedEventArgs.Result, reading this after a failed or cancelled
        ' UpdateProfile throws instead of returning.
        Me.RaiseExceptionIfNecessary
        Return CType(Me.results(0),String)
      End Get
    End Property
  End Class
  
  '''<remarks/>
  <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
   System.Diagnostics.DebuggerStepThroughAttribute(),  _
   System.ComponentModel.DesignerCategoryAttribute("code")>  _
  Public Class UpdateHashCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
      MyBase.New(exception, cancelled, userState)
      Me.results = results
    End Sub
    
    '''<remarks/>
    Public ReadOnly Property Result() As String
      Get
        ' Throws for a failed or cancelled UpdateHash call, just as the other Result properties
        ' do.
        Me.RaiseExceptionIfNecessary
        Return CType(Me.results(0),String)
      End Get
    End Property
  End Class
  
  '''<remarks/>
  <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
  Public Delegate Sub LoginCompletedEventHandler(ByVal sender As Object, ByVal e As LoginCompletedEventArgs)
  
  '''<remarks/>
  <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
  Public Delegate Sub UpdateProfileCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateProfileCompletedEventArgs)
  
  '''<remarks/>
  <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
  Public Delegate Sub UpdateHashCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateHashCompletedEventArgs)
  
  '''<remarks/>
  <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
  Public Delegate Sub AddUserCompletedEventHandler(ByVal sender As Object, ByVal e As AddUserCompletedEventArgs)
End Namespace
