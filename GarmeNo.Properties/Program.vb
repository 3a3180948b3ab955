''' <summary>
''' Entry point that builds the main window, stores it in CurrentForm for other controls, then runs
''' it.
''' </summary>
Module Program
    Public CurrentForm As MainForm
    <STAThread()>
    Sub Main()
        Application.EnableVisualStyles()
        Application.SetCompatibleTextRenderingDefault(False)
        CurrentForm = New MainForm
        Application.Run(CurrentForm)
    End Sub
End Module
