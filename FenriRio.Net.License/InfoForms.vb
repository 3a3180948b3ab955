''' <summary>
''' A window of one text and an OK button: the base of AboutSupport, AboutLicense and NoDcForm.
''' </summary>
Friend Class InfoForm
    Inherits Form

    Friend ReadOnly InfoLabel As New Label
    Private ReadOnly ButtonOK As New Button

    Protected Sub New(ByVal title As String, ByVal info As String)
        Me.Text = title
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ClientSize = New Size(360, 150)
        Me.InfoLabel.SetBounds(12, 12, 336, 90)
        Me.InfoLabel.Text = info
        Me.ButtonOK.SetBounds(273, 115, 75, 23)
        Me.ButtonOK.Text = "OK"
        Me.ButtonOK.DialogResult = DialogResult.OK
        Me.AcceptButton = Me.ButtonOK
        Me.Controls.AddRange(New Control() {Me.InfoLabel, Me.ButtonOK})
    End Sub

End Class

''' <summary>
''' AboutForm's Support window.
''' </summary>
Friend Class AboutSupport
    Inherits InfoForm

    Public Sub New()
        MyBase.New("Support", "For support with " & Lic.ApplicationName & " " & Lic.RegVersion &
                   ", contact the vendor that supplied your license, and give the license shown under License.")
    End Sub

End Class

''' <summary>
''' AboutForm's License window: the contents of the license, as Lic.LicStatus holds them.
''' </summary>
Friend Class AboutLicense
    Inherits InfoForm

    Public Sub New()
        MyBase.New("License", "License status: " & Lic.LicStatus)
    End Sub

End Class

''' <summary>
''' Shown when the licence server answers NoDc, before the program exits.
''' </summary>
Friend Class NoDcForm
    Inherits InfoForm

    Public Sub New()
        MyBase.New("No Domain Controller", "The license server found no domain controller that permits this software here. The program will now close.")
    End Sub

End Class
