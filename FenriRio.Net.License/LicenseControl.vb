Namespace Global.LicenseControl

    ''' <summary>
    ''' Starts the licence check of the calling program through Lic.
    ''' </summary>
    Public NotInheritable Class Reg

        ''' <param name="appGuid">The program's registration GUID.</param>
        ''' <param name="messageStatus">1 shows the registration dialog on a domain computer.</param>
        Public Shared Sub RegStart(ByVal appGuid As String, ByVal messageStatus As Integer)
            FenriRio.Net.License.Lic.RegGuid = appGuid
            FenriRio.Net.License.Lic.ApplicationName = Application.ProductName
            FenriRio.Net.License.Lic.RegVersion = Application.ProductVersion
            FenriRio.Net.License.Lic.StartLic(messageStatus = 1)
        End Sub

    End Class

End Namespace
