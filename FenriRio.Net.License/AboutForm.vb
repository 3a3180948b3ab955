' Shows the application name and version read from Lic when the form loads. Clicking the form, its
' labels, description or OK button closes it, while two buttons open the support and license
' dialogs. The checkbox stores its state through Lic.
Imports DomainsInfo

Public Partial Class AboutForm

    Private Sub AboutForm_MouseClick(sender As Object, e As MouseEventArgs)
        Close()
    End Sub

    Private Sub AboutForm_Load(sender As Object, e As EventArgs)
        labelAboutTitle.Text = Lic.ApplicationName
        ' The version text is prefixed with "Version ", so a RegVersion of 2.1 shows as "Version
        ' 2.1".
        labelAboutVersion.Text = "Version " & Lic.RegVersion
    End Sub


    Private Sub textboxDescription_Click(sender As Object, e As EventArgs)
        Close()
    End Sub

    Private Sub labelAboutVersion_Click(sender As Object, e As EventArgs)
        Close()
    End Sub

    Private Sub labelAboutTitle_Click(sender As Object, e As EventArgs)
        Close()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs)
        Close()
    End Sub

    Private Sub btnSubmit_Click(sender As Object, e As EventArgs)
        ' ShowDialog blocks until the dialog closes, and a dialog shown this way is not disposed
        ' on closing, so Dispose runs afterwards.
        Dim form = New AboutSupport()
        form.ShowDialog()
        form.Dispose()
    End Sub

    Private Sub btnLicense_Click(sender As Object, e As EventArgs)
        Dim form = New AboutLicense()
        form.ShowDialog()
        form.Dispose()
    End Sub

    Private Sub chkShowAbout_CheckedChanged(sender As Object, e As EventArgs)
        ' The state is saved as the string "True" or "False" before Lic.ShowForm gets the same
        ' Boolean.
        Lic.WriteLocalCheckbox(chkShowAbout.Checked.ToString())
        Lic.ShowForm = chkShowAbout.Checked
    End Sub

End Class
