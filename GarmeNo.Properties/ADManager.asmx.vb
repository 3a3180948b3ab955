''' <summary>
''' Generated web service proxy callbacks; handler signatures must match the raised event args.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4016")> _
Public Delegate Sub SearchCompletedEventHandler(ByVal sender As Object, ByVal e As SecondStringResultCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.4016")> _
Public Delegate Sub UpdateCompletedEventHandler(ByVal sender As Object, ByVal e As StringResultCompletedEventArgs)
