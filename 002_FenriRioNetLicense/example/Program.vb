''' <summary>
''' The licensing library's short example: it shows the registration dialog.
''' </summary>
Module Program
    <STAThread()>
    Sub Main()
        Application.EnableVisualStyles()
        AddHandler Application.ThreadException, Sub(sender, e) Console.Error.WriteLine(e.Exception.Message)
        Application.Run(New FenriRio.Net.License.LicForm())
    End Sub
End Module
