''' <summary>
''' The licensing library's short example: it shows the registration dialog.
''' </summary>
Module Program
    <STAThread()>
    Sub Main()
        Application.EnableVisualStyles()
        ' The dialog's Load calls a Windows API (User32) that Mono lacks; its exception is reported
        ' here and the dialog opens all the same.
        AddHandler Application.ThreadException, Sub(sender, e) Console.Error.WriteLine(e.Exception.Message)
        Application.Run(New FenriRio.Net.License.LicForm())
    End Sub
End Module
