''' <summary>
''' Delegate signatures for the completion events of the asynchronous CheckAllVersion and
''' CheckVersion calls; each handler receives the sender and the matching typed event arguments.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4016")> _
Public Delegate Sub CheckAllVersionCompletedEventHandler(ByVal sender As Object, ByVal e As CheckAllVersionCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4016")> _
Public Delegate Sub CheckVersionCompletedEventHandler(ByVal sender As Object, ByVal e As CheckVersionCompletedEventArgs)
