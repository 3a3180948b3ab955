Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

''' <summary>
''' The binding namespace must equal the service's namespace. It forms the SOAPAction
''' "CheckForNewVersion/…" and the namespace of every wrapped request and response element.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4016"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Web.Services.WebServiceBindingAttribute(Name:="VelvotecNewVersionSoap", [Namespace]:="CheckForNewVersion")>  _
Public Class VersionCheckClient
    Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
    
    ''' <summary>
    ''' Each callback is created on the first asynchronous call and then reused, so every call of
    ''' that operation completes through the same handler.
    ''' </summary>
    Private CheckVersionOperationCompleted As System.Threading.SendOrPostCallback
    
    Private CheckAllVersionOperationCompleted As System.Threading.SendOrPostCallback
    
    ''' <summary>
    ''' This flag records whether the caller chose UseDefaultCredentials. ServiceUrl resets the
    ''' setting only when the flag is False, which means it was turned on automatically for a
    ''' localhost address.
    ''' </summary>
    Private useDefaultCredentialsSetExplicitly As Boolean
    
    Public Sub New()
        MyBase.New
        ' The URL comes from application settings. For a localhost address on port 1024 or higher,
        ' default credentials are turned on through the property, which marks them explicit, so
        ' the next line clears the flag again.
        Me.ServiceUrl = Global.GarmeNo.Properties.Settings.Default.Active_Directory_User_Manager_VelvotecWebVersion_VelvotecNewVersion
        If (Me.IsLocalFileSystemWebService(Me.ServiceUrl) = true) Then
            Me.DefaultCredentialsEnabled = true
            Me.useDefaultCredentialsSetExplicitly = false
        Else
            ' A non-local address counts as an explicit choice, so later URL changes never touch
            ' UseDefaultCredentials.
            Me.useDefaultCredentialsSetExplicitly = true
        End If
    End Sub
    
    Public Property ServiceUrl() As String
        Get
            Return MyBase.Url
        End Get
        Set
            If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                        AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                        AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                MyBase.UseDefaultCredentials = false
            End If
            MyBase.Url = value
        End Set
    End Property
    
    Public Property DefaultCredentialsEnabled() As Boolean
        Get
            Return MyBase.UseDefaultCredentials
        End Get
        Set
            MyBase.UseDefaultCredentials = value
            ' Any assignment by a caller pins the value, so the ServiceUrl rule no longer changes
            ' it.
            Me.useDefaultCredentialsSetExplicitly = true
        End Set
    End Property
    
    Public Event CheckVersionCompleted As CheckVersionCompletedEventHandler
    
    Public Event CheckAllVersionCompleted As CheckAllVersionCompletedEventHandler
    
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("CheckForNewVersion/CheckVersion", RequestNamespace:="CheckForNewVersion", ResponseNamespace:="CheckForNewVersion", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function CheckVersion(ByVal o_v As String, ByVal o_c As String) As String
        ' Invoke sends the wrapped request and blocks until the reply arrives. results(0) is the
        ' single result element, and a SOAP fault surfaces as a SoapException.
        Dim results() As Object = Me.Invoke("CheckVersion", New Object() {o_v, o_c})
        Return CType(results(0),String)
    End Function
    
    Public Overloads Sub CheckVersionAsync(ByVal o_v As String, ByVal o_c As String)
        Me.CheckVersionAsync(o_v, o_c, Nothing)
    End Sub
    
    Public Overloads Sub CheckVersionAsync(ByVal o_v As String, ByVal o_c As String, ByVal userState As Object)
        If (Me.CheckVersionOperationCompleted Is Nothing) Then
            Me.CheckVersionOperationCompleted = AddressOf Me.OnCheckVersionOperationCompleted
        End If
        ' InvokeAsync returns at once and the reply arrives through the callback. userState
        ' identifies this call, for CancelAsync and in the completion arguments.
        Me.InvokeAsync("CheckVersion", New Object() {o_v, o_c}, Me.CheckVersionOperationCompleted, userState)
    End Sub
    
    Private Sub OnCheckVersionOperationCompleted(ByVal arg As Object)
        ' The completion event is raised only when a handler is attached; otherwise the result is
        ' dropped. Failure and cancellation travel in Error and Cancelled, not as exceptions.
        If (Not (Me.CheckVersionCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent CheckVersionCompleted(Me, New CheckVersionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("CheckForNewVersion/CheckAllVersion", RequestNamespace:="CheckForNewVersion", ResponseNamespace:="CheckForNewVersion", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function CheckAllVersion(ByVal o_v As String, ByVal o_c As String, ByVal o_l As String) As String
        ' This works like CheckVersion with a third argument, o_l, sent in the same order as the
        ' declared parameters.
        Dim results() As Object = Me.Invoke("CheckAllVersion", New Object() {o_v, o_c, o_l})
        Return CType(results(0),String)
    End Function
    
    Public Overloads Sub CheckAllVersionAsync(ByVal o_v As String, ByVal o_c As String, ByVal o_l As String)
        Me.CheckAllVersionAsync(o_v, o_c, o_l, Nothing)
    End Sub
    
    Public Overloads Sub CheckAllVersionAsync(ByVal o_v As String, ByVal o_c As String, ByVal o_l As String, ByVal userState As Object)
        If (Me.CheckAllVersionOperationCompleted Is Nothing) Then
            Me.CheckAllVersionOperationCompleted = AddressOf Me.OnCheckAllVersionOperationCompleted
        End If
        Me.InvokeAsync("CheckAllVersion", New Object() {o_v, o_c, o_l}, Me.CheckAllVersionOperationCompleted, userState)
    End Sub
    
    Private Sub OnCheckAllVersionOperationCompleted(ByVal arg As Object)
        If (Not (Me.CheckAllVersionCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent CheckAllVersionCompleted(Me, New CheckAllVersionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' Cancels the pending asynchronous call started with this userState. Its completion event then
    ''' reports Cancelled.
    ''' </summary>
    Public Shadows Sub CancelAsync(ByVal userState As Object)
        MyBase.CancelAsync(userState)
    End Sub
    
    Private Function IsLocalFileSystemWebService(ByVal address As String) As Boolean
        If ((address Is Nothing)  _
                    OrElse (address = String.Empty)) Then
            Return false
        End If
        Dim wsUri As System.Uri = New System.Uri(address)
        If ((wsUri.Port >= 1024)  _
                    AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
            Return true
        End If
        Return false
    End Function
End Class
