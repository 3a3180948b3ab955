Imports System.Security.Cryptography
Imports System.Text
Imports System.Management
Imports System.IO
Imports System.Net

''' <summary>
''' The main Licensing Class
''' </summary>
''' <remarks></remarks>
Public Class Lic
    ''' <summary>
    ''' When this holds a value, RegEx and ReadLocalNoDc use it as the local domain-user string and
    ''' skip the WMI query in CheckDomainUser.
    ''' </summary>
    Private Shared _LocalDomainUsers As String = ""
    ''' <summary>
    ''' LicDates fills this from its background thread. RegEx reads it and falls back to a
    ''' synchronous CheckNetworkDomainUser while it is still empty, so which source supplies the
    ''' value depends on whether that thread has finished.
    ''' </summary>
    Private Shared _NetworkDomainUsers As String = ""
    ''' <summary>
    ''' Selects the proxy credentials in SendData. False uses the current user's default
    ''' credentials; True uses ProxyUsername and ProxyPassword. GetProxy loads it from disk and
    ''' SetProxy saves it.
    ''' </summary>
    Friend Shared ProxyStatus As Boolean = False
    ''' <summary>
    ''' While this is False, CheckShowForm shows AboutForm. ReadLocalCheckbox sets it from the file
    ''' named after the product.
    ''' </summary>
    Friend Shared ShowForm As Boolean
    Friend Shared ProxyUsername As String = ""
    Friend Shared ProxyPassword As String = ""
    ''' <summary>
    ''' Used to show the contents of the license
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared LicStatus As String = ""
    ''' <summary>
    ''' StartReg sets this, and ReadLocalReg passes it to RegEx as the registrationkey argument.
    ''' </summary>
    Private Shared LicenseeName As String = ""
    ''' <summary>
    ''' Holds the registrationserial argument of StartReg, with apostrophes replaced. ReadLocalReg
    ''' passes it to RegEx as the serialkey argument.
    ''' </summary>
    Private Shared LicenseeEmail As String = ""
    ''' <summary>
    ''' Not used by the users but changed in License and used for registration version
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared RegVersion As String = ""
    ''' <summary>
    ''' Not used by the users but changed in License and used for registration Guid
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared RegGuid As String = ""
    Public Shared ApplicationName As String = ""
    ''' <summary>
    ''' LicDates sets this True after its first lookup, so later calls skip the domain enumeration.
    ''' </summary>
    Private Shared DomainUserStatus As Boolean
    ''' <summary>
    ''' To start the licensing status
    ''' </summary>
    ''' <param name="messagestatus"></param>
    ''' <remarks></remarks>
    Public Shared Sub StartLic(ByVal messagestatus As Boolean)
        ' LicDates runs alongside the remaining steps. If it finishes before RegEx runs, RegEx
        ' uses its _NetworkDomainUsers result instead of doing its own lookup.
        Dim regvalidthread As New System.Threading.Thread(AddressOf LicDates)
        regvalidthread.Start()
        ' SendData reads ProxyStatus and the credentials, so the proxy settings are loaded before
        ' any online check below.
        GetProxy()
        ' 401 means the license file derived from RegGuid exists, and LicStatus has been filled
        ' from it. 402 means there is no such file. The file name comes from RegGuid, so RegGuid
        ' must already hold its value.
        Dim locfilestatus As Integer = CheckLocal()
        ' The stored checkbox value is read before CheckShowForm, so it decides whether the modal
        ' AboutForm appears.
        ReadLocalCheckbox()
        CheckShowForm()
        ' Any exception raised inside this block, including from the dialogs or the network calls,
        ' is swallowed, and StartLic returns normally.
        Try
            ' Both Booleans become the strings "True" or "False" and are compared as text below.
            Dim nc1 As String = NetworkInformation.IsDomainComputer().ToString
            Dim nc2 As String = NetworkInformation.IsDomainUser().ToString
            If nc1 = "False" Then
                If nc2 = "False" Then
                    ' A computer outside a domain, with a user outside a domain and no license
                    ' file, registers online as "NoDom".
                    If locfilestatus = 402 Then
                        Dim cresult As String = RegEx("NoDom", Nothing, Nothing)
                        ' ValidateResult receives the three-character status code. The full reply
                        ' is kept for the comparisons that follow.
                        ValidateResult(cresult.Substring(0, 3), cresult)
                        LicStatus = cresult.Substring(0, 3)
                        ' Only the exact reply "NoDc" shows NoDcForm, and the process then ends
                        ' with exit code -1.
                        If cresult = "NoDc" Then
                            Dim nodcdialog = New NoDcForm()
                            nodcdialog.ShowDialog()
                            Environment.Exit(-1)
                        ElseIf cresult <> "302" Then
                            MessageBox.Show(cresult, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                        End If
                    Else
                        ' A license file already exists, so ReadLocalNoDc revalidates it on a
                        ' background thread and StartLic does not wait for it.
                        Dim readlocthread As New System.Threading.Thread(AddressOf ReadLocalNoDc)
                        readlocthread.Start()
                    End If
                Else
                    ' A computer outside a domain with a user inside a domain gets an empty error
                    ' box and the process ends.
                    MessageBox.Show("", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Environment.Exit(-1)
                End If
            Else
                ' On a domain-joined computer no online check happens here. LicForm is shown only
                ' when messagestatus is True.
                If messagestatus Then
                    Dim licdialog = New LicForm()
                    licdialog.ShowDialog()
                Else
                End If
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' To start the trial license
    ''' </summary>
    ''' <param name="appversion">Your Application Version</param>
    ''' <param name="appguid">Your Application GUID</param>
    ''' <remarks></remarks>
    Public Shared Sub StartTrial(ByVal appversion As String, ByVal appguid As String)
        ' Apostrophes become marker tokens because RegEx starts each field with an apostrophe.
        ' RegGuid also names the license file used by CheckLocal, ReadLocalNoDc and
        ' WriteValidUser, so it should be set before those run.
        RegVersion = appversion.ToString.Replace("'", "|666666|")
        RegGuid = appguid.ToString.Replace("'", "|666667|")
        ' StartTrial returns before the online check finishes, so LicStatus changes later, on the
        ' worker thread.
        Dim regvalidthread As New System.Threading.Thread(AddressOf ReadLocalTrial)
        regvalidthread.Start()
    End Sub
    Private Shared Sub ReadLocalTrial()
        ' In a "Trial" request, RegEx sends "TRIAL" followed by today's date as the license value.
        Dim cresult As String = RegEx("Trial", Nothing, Nothing)
        ValidateResult(cresult.Substring(0, 3), cresult)
        LicStatus = cresult.Substring(0, 3)
    End Sub
    Public Shared Sub StartReg(ByVal registrationname As String, ByVal registrationserial As String)
        LicenseeName = registrationname.ToString.Replace("'", "|666668|")
        LicenseeEmail = registrationserial.ToString.Replace("'", "|666669|")
        ' Registration is rejected only when both values are at most one character long. For
        ' example, name "A" with serial "XYZ" still goes ahead.
        If LicenseeName.ToString.Length <= 1 AndAlso LicenseeEmail.ToString.Length <= 1 Then
            LicStatus = "Licensee and Email cannot be empty"
        Else
            ' StartTrial has already replaced apostrophes, so values set there pass through this
            ' second replacement unchanged.
            RegVersion = RegVersion.ToString.Replace("'", "|666670|")
            RegGuid = RegGuid.ToString.Replace("'", "|666671|")
            Dim regvalidthread As New System.Threading.Thread(AddressOf ReadLocalReg)
            ' The apartment state can only be set before Start, so it is set here. WriteValidUser
            ' may show a MessageBox on this thread.
            regvalidthread.SetApartmentState(System.Threading.ApartmentState.STA)
            regvalidthread.Start()
        End If
    End Sub
    Private Shared Sub ReadLocalReg()
        ' LicenseeEmail is passed as the serial key and LicenseeName as the registration key.
        Dim cresult As String = RegEx("Firstload", LicenseeEmail.ToString, LicenseeName.ToString)
        ValidateResult(cresult.Substring(0, 3), cresult)
        LicStatus = cresult.Substring(0, 3)
    End Sub
    Private Shared Sub CheckShowForm()
        ' ShowForm defaults to False, so without a stored choice the centered AboutForm blocks
        ' StartLic until it is closed.
        If ShowForm = False Then
            Dim aboutdialog As New AboutForm()
            aboutdialog.StartPosition = FormStartPosition.CenterScreen
            aboutdialog.ShowDialog()
        End If
    End Sub
    ''' <summary>
    ''' Checks the local license record against this machine before contacting the server. RegEx
    ''' writes the fields in this order: 0 licType, 1 user, 2 machine, 3 local domain user, and so
    ''' on. Each field starts with an apostrophe, which the comparisons remove.
    ''' </summary>
    Private Shared Sub ReadLocalNoDc()
        Dim filedirectory As String = System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\"
        ' Encryption uses a fixed key and IV, so the same RegGuid always gives the same encrypted
        ' name. StrFiltering then swaps Base64 characters such as / and = for characters allowed
        ' in file names.
        Dim regfilename As String = StringCrypto(RegGuid.ToString) & ".nice"
        Dim regfilenameandpath As String = StrFiltering(regfilename)
        ' ReadFileStream returns "" when the file is missing, and then the whole check is skipped.
        Dim RegDec As String = ReadFileStream(filedirectory & regfilenameandpath)
        Dim ComputerDomainName As String = ""
        If RegDec <> "" Then
            ' The file uses ø as its field separator, as written by RegEx.
            Dim diffde() As String = System.Text.RegularExpressions.Regex.Split(RegDec.ToString, "ø")
            ' The machine-name check needs at least three fields, so records with two or fewer
            ' skip it.
            If diffde.GetUpperBound(0) <= 1 Then
            Else
                ' If the stored machine name differs from the current one, the license file is
                ' deleted and the process exits.
                If Environment.MachineName.ToString <> diffde(2).ToString.Replace("'", "") Then
                    File.Delete(filedirectory & "\" & regfilenameandpath)
                    MessageBox.Show("ERROR NXT03", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Environment.Exit(-1)
                End If
            End If
            ' The cached local domain-user string is preferred over a fresh WMI query.
            If _LocalDomainUsers <> "" Then
                ComputerDomainName = _LocalDomainUsers
            Else
                ComputerDomainName = CheckDomainUser()
            End If
            ' Each string must contain the other once apostrophes are removed, which in practice
            ' requires them to match. Note that IndexOf of an empty string returns 0, so an empty
            ' stored field passes the first half of the test.
            If ComputerDomainName.ToString.IndexOf(diffde(3).ToString.Replace("'", "")) >= 0 AndAlso diffde(3).IndexOf(ComputerDomainName.ToString.Replace("'", "")) >= 0 Then
            Else
                File.Delete(filedirectory & "\" & regfilenameandpath)
                MessageBox.Show("ERROR NXT04", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Environment.Exit(-1)
            End If
            ' RegDec is the decrypted record. Encrypting it again gives the same form that RegEx
            ' sends, so the server receives the stored record as before.
            Dim cresult As String = SendData(StringCrypto(RegDec.ToString))
            ValidateResult(cresult.ToString.Substring(0, 3), cresult.ToString)
            ' "Fle" ends the process after the message. "Ddd" and all other replies continue
            ' without action here.
            If cresult = "Fle" Then
                MessageBox.Show("Something is not right. Please delete the nice file and reinstall the program, or request a new license from the developer of this software!", "Trying to load trial state", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Environment.Exit(-1)
            ElseIf cresult = "Ddd" Then
            End If
        End If
    End Sub
    ''' <summary>
    ''' Creates LocalApplicationData if needed, then reports by number whether the license file is
    ''' present.
    ''' </summary>
    Public Shared Function CheckLocal() As Integer
        Dim filedirectory As String = System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\"
        Dim regfilename As String = StringCrypto(RegGuid.ToString) & ".nice"
        Dim regfilenameandpath As String = StrFiltering(regfilename)
        If Directory.Exists(filedirectory) = False Then
            Directory.CreateDirectory(filedirectory)
        End If
        If File.Exists(filedirectory & regfilenameandpath.ToString) = True Then
            LicStatus = LoadFile(filedirectory & regfilenameandpath.ToString)
            Return 401
        Else
            Return 402
        End If
    End Function
    ''' <summary>
    ''' Undoes StrFiltering, decrypts, and returns characters 1 through 5 of the first field. For
    ''' example, "'Trial" gives "Trial" and "'Firstload" gives "First". A first field shorter than
    ''' six characters makes Substring throw.
    ''' </summary>
    Private Shared Function LoadFile(ByVal theFilename As String) As String
        Dim regCheck As String = ""
        Dim encpassword As String = ""
        If File.Exists(theFilename) = True Then
            encpassword = ReadFileStream2(File.ReadAllText(theFilename))
            regCheck = StringDeCrypto(ReadFileStream2(encpassword.ToString.Trim))
            Dim diffload() As String = System.Text.RegularExpressions.Regex.Split(regCheck.ToString, "ø")
            ' With fewer than three fields, the whole decrypted text is returned instead of the
            ' slice.
            If diffload.GetUpperBound(0) <= 1 Then
            Else
                regCheck = diffload(0).ToString.Substring(1, 5)
            End If
        End If
        Return regCheck
    End Function
    ''' <summary>
    ''' Builds a ten-field record in which each field is an apostrophe, then the value, then ø. It
    ''' encrypts the record, sends it with SendData, and returns the server reply. Only some status
    ''' codes cause the record to be written as the local license file.
    ''' </summary>
    Friend Shared Function RegEx(ByVal licType As String, ByVal serialkey As String, ByVal registrationkey As String) As String
        Dim licensevalue As String = ""
        Dim reg As String = ""
        ' Apostrophes inside values become marker tokens, so they cannot be confused with the
        ' leading apostrophe of each field.
        Dim currentUser As String = System.Environment.UserName.ToString.Replace("'", "|666672|")
        Dim machinecurrent As String = System.Environment.MachineName.ToString.Replace("'", "|666673|")
        Dim userDomainName As String = System.Environment.UserDomainName.ToString.Replace("'", "|666674|")
        Dim currentguid As String = RegGuid.ToString.Replace("'", "|666675|")
        Dim currentversion As String = RegVersion.ToString.Replace("'", "|666676|")
        Dim locdomain As String = ""
        If _LocalDomainUsers <> "" Then
            locdomain = _LocalDomainUsers
        Else
            locdomain = CheckDomainUser()
        End If
        Dim netdomain As String = ""
        ' Uses the LicDates result if it has arrived. Otherwise the lookup runs synchronously
        ' here.
        If _NetworkDomainUsers <> "" Then
            netdomain = _NetworkDomainUsers
        Else
            netdomain = CheckNetworkDomainUser()
        End If
        ' "NoDom" sets fixed values. The Firstload/Trial test below does not match it, so they are
        ' kept. Any other licType leaves both values empty.
        If licType = "NoDom" Then
            licensevalue = "NoDomain"
            reg = "NoReg"
        End If
        ' serialkey and registrationkey must not be Nothing here, or Replace throws. "NoDom" and
        ' "Trial" pass Nothing but never reach this branch.
        If licType = "Firstload" Then
            licensevalue = serialkey.Replace("'", "|666677|")
            reg = registrationkey.Replace("'", "|666678|")
        ElseIf licType = "Trial" Then
            ' DateTime.ToString uses the current culture, so the text of this value depends on
            ' regional settings.
            licensevalue = "TRIAL" & System.DateTime.Today.ToString
            reg = "NoReg"
        End If
        Dim usernamechain As String = ""
        Dim decheck As String = ""
        usernamechain = usernamechain & "'" & licType & "ø"
        usernamechain = usernamechain & "'" & currentUser & "ø"
        usernamechain = usernamechain & "'" & machinecurrent & "ø"
        usernamechain = usernamechain & "'" & locdomain & "ø"
        usernamechain = usernamechain & "'" & userDomainName & "ø"
        usernamechain = usernamechain & "'" & netdomain & "ø"
        usernamechain = usernamechain & "'" & licensevalue & "ø"
        usernamechain = usernamechain & "'" & currentguid & "ø"
        usernamechain = usernamechain & "'" & reg & "ø"
        usernamechain = usernamechain & "'" & currentversion & "ø"
        ' The first three characters of the reply are the status code. ValidateResult reads any
        ' trailing text as a number.
        decheck = SendData(StringCrypto(usernamechain))
        ValidateResult(decheck.Substring(0, 3), decheck)
        Dim vstatus As String = decheck.Substring(0, 3)
        ' Only these five status codes lead to WriteValidUser. Any other reply returns without
        ' touching the license file.
        If vstatus = "Urc" OrElse vstatus = "Rak" OrElse vstatus = "Rtf" OrElse vstatus = "Rul" OrElse vstatus = "Ruk" Then
            WriteValidUser(licType, StringCrypto(usernamechain))
        Else
        End If
        Return decheck
    End Function
    ''' <summary>
    ''' Sends the encrypted record as a query value and reads the response as ASCII in 8 KB chunks.
    ''' After each chunk it tries to decrypt everything received so far and keeps the raw text if
    ''' that fails. The result is either the decrypted body or the raw body.
    ''' </summary>
    Private Shared Function SendData(ByVal theRegCheck As String) As String
        Dim webaddress As String = "http://licensing.vendor.example/status.aspx?id="
        Dim hyperresult As String = ""
        ' This is the return value when the response body is empty, because then the first Read
        ' returns zero.
        hyperresult = "LicenseChecker"
        Dim hyperRequest As HttpWebRequest
        Dim hyperResponse As HttpWebResponse
        hyperRequest = WebRequest.Create("" & webaddress & "LicenseChecker=" & theRegCheck & "")
        hyperRequest.Proxy = WebRequest.DefaultWebProxy
        ' When ProxyStatus is False, the system proxy uses the current user's default credentials.
        If ProxyStatus = False Then
            hyperRequest.Proxy.Credentials = CredentialCache.DefaultCredentials
        Else
            hyperRequest.Proxy.Credentials = New NetworkCredential(ProxyUsername.ToString, ProxyPassword.ToString)
        End If
        Try
            hyperResponse = DirectCast(hyperRequest.GetResponse(), HttpWebResponse)
            Dim sb As New System.Text.StringBuilder()
            Dim by As Byte() = New Byte(8191) {}
            Dim responsereader As IO.Stream = hyperResponse.GetResponseStream()
            Dim sResponse As String = Nothing
            Dim bytesread As Integer = 0
            Do
                bytesread = responsereader.Read(by, 0, by.Length)
                If bytesread <> 0 Then
                    sResponse = Encoding.ASCII.GetString(by, 0, bytesread)
                    sb.Append(sResponse)

                    Try
                        ' Decryption runs on all the text received so far. A partial Base64 body
                        ' throws and falls back to the raw text, which a later chunk may
                        ' overwrite.
                        hyperresult = DecryptRijndael(sb.ToString(), "YOUR_PASSPHRASE", "YOUR_SALT_VALUE", "SHA256", 1024, "YOUR_16_BYTE_IV_", 256)
                    Catch
                        hyperresult = sb.ToString()
                    End Try
                End If
            Loop Until bytesread <= 0

        Catch
            ' Any failure in the request or while reading, including an HTTP error status that
            ' GetResponse throws, becomes "Ivk". ValidateResult takes no action for "Ivk".
            hyperresult = "Ivk"
        End Try
        Return hyperresult
    End Function
    ''' <summary>
    ''' Writes the encrypted record with StrFiltering applied, which is the form ReadFileStream
    ''' reverses. "Rak" and "Urc" write only when no file exists and return 32. "Ruk" and "Rul"
    ''' replace any existing file and return 44. Any other value shows a message, asks the
    ''' application to exit, and returns 666.
    ''' </summary>
    Private Shared Function WriteValidUser(ByVal strRegCheck As String, ByVal SRC As String) As Integer
        Dim filedirectory As String = System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\"
        Dim regfilename As String = StringCrypto(RegGuid.ToString) & ".nice"
        Dim regfilenameandpath As String = StrFiltering(regfilename)
        If strRegCheck = "Rak" OrElse strRegCheck = "Urc" Then
            If File.Exists(filedirectory & "\" & regfilenameandpath) = False Then
                System.IO.File.WriteAllText(filedirectory & regfilenameandpath, StrFiltering(SRC))
            Else
            End If
            Return 32
        ElseIf strRegCheck = "Ruk" OrElse strRegCheck = "Rul" Then
            If File.Exists(filedirectory & "\" & regfilenameandpath) = False Then
                System.IO.File.WriteAllText(filedirectory & regfilenameandpath, StrFiltering(SRC))

            Else
                File.Delete(filedirectory & "\" & regfilenameandpath)
                System.IO.File.WriteAllText(filedirectory & regfilenameandpath, StrFiltering(SRC))
            End If
            Return 44
        Else
            MessageBox.Show("The license you entered is INVALID!")
            ' Application.Exit only asks the message loops to close. The method still returns 666
            ' to its caller.
            System.Windows.Forms.Application.Exit()
            Return 666
        End If
    End Function
    ''' <summary>
    ''' Dispatches on the three-character status code. restcrypt is the full reply, and its text
    ''' after the code is read as a yyyyMMdd number.
    ''' </summary>
    Private Shared Sub ValidateResult(ByVal reslit As String, ByVal restcrypt As String)
        Dim daysleft As Integer = 0
        Try
            ' daysleft is 30 minus the difference between today's yyyyMMdd number and the reply's
            ' number, so a reply carrying today's stamp gives 30. Text that is not numeric throws,
            ' and daysleft stays 0.
            daysleft = 30 - (Convert.ToInt32(GetDateStamp()) - Convert.ToInt32(restcrypt.Remove(0, 3)))
        Catch
        End Try
        Select Case reslit
            Case "Fle"
            Case "Ddd"
            Case "Urc"
                ' Application.Exit does not stop the current thread. In RegEx, control continues
                ' to WriteValidUser afterwards.
                System.Windows.Forms.Application.Exit()
            Case "Rak"
                System.Windows.Forms.Application.Exit()
            Case "Rtf"
                System.Windows.Forms.Application.Exit()
            Case "302"
            Case "303"
            Case "Trial"
            Case "Ruk"
            Case "Rul"
            Case "Wlv"
            Case "NoDc"
                Dim filedirectory As String = System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\"
                Dim regfilename As String = StringCrypto(RegGuid.ToString) & ".nice"
                Dim regfilenameandpath As String = StrFiltering(regfilename)
                If System.IO.File.Exists(filedirectory & regfilenameandpath) = False Then
                Else
                    System.IO.File.Delete(filedirectory & regfilenameandpath)
                End If
                MessageBox.Show("You are using the software on a network, but you do not have permission to use it on this specific location.", "Permission Denied", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Environment.Exit(-1)
            Case "NL1"
                ' The full reply is stored here. Callers such as ReadLocalTrial then set LicStatus
                ' to the three-character code, which replaces it.
                LicStatus = restcrypt
                Exit Select
            Case "201"
            Case "0L1"
            Case "0L2"
            Case "0L3"
            Case "0L4"
            Case "101"
                ' Deleting the license file makes the next CheckLocal return 402, which leads to a
                ' fresh online registration.
                Dim filedirectory As String = System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\"
                Dim regfilename As String = StringCrypto(RegGuid.ToString) & ".nice"
                Dim regfilenameandpath As String = StrFiltering(regfilename)
                If System.IO.File.Exists(filedirectory & regfilenameandpath) = False Then
                Else
                    System.IO.File.Delete(filedirectory & regfilenameandpath)
                End If
            Case "102"
            Case "103"
            Case "104"
            Case "105"
            Case "106"
            Case "107"
            Case "108"
            Case "109"
            Case "110"
            Case "111"
            Case "999"
                ' Same deletion as code "101"; the next start registers again.
                Dim filedirectory As String = System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\"
                Dim regfilename As String = StringCrypto(RegGuid.ToString) & ".nice"
                Dim regfilenameandpath As String = StrFiltering(regfilename)
                If System.IO.File.Exists(filedirectory & regfilenameandpath) = False Then
                Else
                    System.IO.File.Delete(filedirectory & regfilenameandpath)
                End If
            Case "888"
            Case "777"
            Case "666"
            Case "555"
            Case "444"
            Case "333"
            Case "222"
            Case Else
        End Select
    End Sub
    Private Shared Function CheckDomainUser() As String
        Dim DomainUserName As String = String.Empty
        Dim value As String = String.Empty
        Dim strComputerName As String = String.Empty
        Dim compClass As ManagementClass = New ManagementClass("Win32_ComputerSystem")
        Dim instances As ManagementObjectCollection = compClass.GetInstances()
        For Each arrObj As ManagementObject In instances
            If (DomainUserName = String.Empty) Then
                DomainUserName = arrObj.Properties("UserName").Value.ToString() + ";"
            End If
            strComputerName += DomainUserName
        Next arrObj
        Return strComputerName
    End Function
    ''' <summary>
    ''' Joins with ";" the user names that DomainInfo's default indexer returns for the current
    ''' user's domain. A user outside a domain gives "NoDomain", and any exception gives "NoNwd".
    ''' </summary>
    Private Shared Sub LicDates()
        Dim DomainUserName As String = String.Empty
        If DomainUserStatus = False Then
            Try
                If NetworkInformation.IsDomainUser() = True Then
                    Dim domains As New DomainsInfo.DomainInfo
                    For Each user As String In domains(System.Environment.UserDomainName.ToString)
                        DomainUserName += user & ";"
                    Next
                Else
                    DomainUserName = "NoDomain"
                End If
            Catch
                DomainUserName = "NoNwd"
            End Try
            DomainUserStatus = True
        End If
        ' This assignment is outside the guard, so it runs on every call.
        _NetworkDomainUsers = DomainUserName
    End Sub
    ''' <summary>
    ''' Same lookup as LicDates but synchronous and without a Try, so exceptions reach the caller of
    ''' RegEx.
    ''' </summary>
    Private Shared Function CheckNetworkDomainUser() As String
        Dim DomainUserName As String = String.Empty
        If NetworkInformation.IsDomainUser() = True Then
            Dim domains As New DomainsInfo.DomainInfo
            For Each user As String In domains(System.Environment.UserDomainName)
                DomainUserName += user & ";"
            Next
        Else
            DomainUserName = "NoDomain"
        End If
        Return DomainUserName
    End Function
    ''' <summary>
    ''' Saves the three proxy values joined by ø, encrypted, in a file whose name comes from
    ''' encrypting "ProxyStatus". A ø inside the username or password would shift the fields that
    ''' GetProxy reads back.
    ''' </summary>
    Friend Shared Sub SetProxy()
        Dim filedirectory As String = System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\"
        Dim regfilename As String = StringCrypto("ProxyStatus") & ".nice"
        Dim regfilenameandpath As String = StrFiltering(regfilename)
        Dim proxytext As String = StringCrypto(ProxyStatus.ToString & "ø" & ProxyUsername.ToString & "ø" & ProxyPassword.ToString)
        If System.IO.File.Exists(filedirectory & regfilenameandpath) = False Then
            System.IO.File.WriteAllText(filedirectory & regfilenameandpath, StrFiltering(proxytext))
        Else
            File.Delete(filedirectory & regfilenameandpath)
            System.IO.File.WriteAllText(filedirectory & regfilenameandpath, StrFiltering(proxytext))
        End If
    End Sub
    Friend Shared Sub GetProxy()
        Dim filedirectory As String = System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\"
        Dim regfilename As String = StringCrypto("ProxyStatus") & ".nice"
        Dim regfilenameandpath As String = StrFiltering(regfilename)
        If System.IO.File.Exists(filedirectory & regfilenameandpath) = True Then
            ' ReadFileStream reverses StrFiltering and decrypts, matching the way SetProxy wrote
            ' the file.
            Dim diffload() As String = System.Text.RegularExpressions.Regex.Split(ReadFileStream(filedirectory & "\" & regfilenameandpath), "ø")
            ' Convert.ToBoolean accepts the "True" or "False" text written by Boolean.ToString in
            ' SetProxy.
            ProxyStatus = Convert.ToBoolean(diffload(0).ToString)
            ProxyUsername = diffload(1).ToString
            ProxyPassword = diffload(2).ToString
        End If
    End Sub
    ''' <summary>
    ''' Returns the date as yyyyMMdd, with month and day padded to two digits; for example, month 3
    ''' and day 7 become "03" and "07".
    ''' </summary>
    Private Shared Function GetDateStamp() As String
        Dim dateyear As String = System.DateTime.Today.Year.ToString
        Dim datemonth As String = System.DateTime.Today.Month.ToString
        If datemonth.Length = 1 Then
            datemonth = "0" & datemonth
        End If
        Dim dateday As String = System.DateTime.Today.Day.ToString
        If dateday.Length = 1 Then
            dateday = "0" & dateday
        End If
        Return dateyear.ToString & datemonth.ToString & dateday.ToString
    End Function
    ''' <summary>
    ''' DateTime.Today is midnight, so hour, minute and second are all 0 and the result is "000000".
    ''' </summary>
    Private Shared Function GetTimeStamp(ByVal Colin As String) As String
        Dim timehour As String = System.DateTime.Today.Hour.ToString
        If timehour.Length = 1 Then
            timehour = "0" & timehour
        End If
        Dim timeminute As String = System.DateTime.Today.Minute.ToString
        If timeminute.Length = 1 Then
            timeminute = "0" & timeminute
        End If
        Dim timesecond As String = System.DateTime.Today.Second.ToString
        If timesecond.Length = 1 Then
            timesecond = "0" & timesecond
        End If
        Return timehour.ToString & timeminute.ToString & timesecond.ToString
    End Function
    ''' <summary>
    ''' Uses the same passphrase, salt, hash, iteration count, IV and key size as StringCrypto, so
    ''' the two are inverses. Changing any of these makes existing .nice files unreadable, and the
    ''' encrypted file names no longer match.
    ''' </summary>
    Private Shared Function StringDeCrypto(ByVal DecryptStr As String) As String
        Return DecryptRijndael(DecryptStr, "YOUR_PASSPHRASE", "YOUR_SALT_VALUE", "SHA256", 1024, "YOUR_16_BYTE_IV_", 256)
    End Function
    ''' <summary>
    ''' With a fixed key and IV, the same input always gives the same output, which the file names
    ''' built from RegGuid, "ProxyStatus" and ProductName depend on.
    ''' </summary>
    Private Shared Function StringCrypto(ByVal EncryptStr As String) As String
        Return EncryptRijndael(EncryptStr, "YOUR_PASSPHRASE", "YOUR_SALT_VALUE", "SHA256", 1024, "YOUR_16_BYTE_IV_", 256)
    End Function
    ''' <summary>
    ''' Reverses StrFiltering, trims, reverses it again, then decrypts. A missing file gives "".
    ''' </summary>
    Private Shared Function ReadFileStream(ByVal theFilename As String) As String
        Dim localstring As String = ""
        Dim decryptionstr As String = ""
        If File.Exists(theFilename) = True Then
            decryptionstr = ReadFileStream2(File.ReadAllText(theFilename))
            localstring = StringDeCrypto(ReadFileStream2(decryptionstr.ToString.Trim))
        End If
        Return localstring
    End Function
    Private Shared Sub ReadLocalCheckbox()
        Dim filedirectory As String = System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\"
        ' The file name comes from the product name, so each product using this class keeps its
        ' own checkbox file.
        Dim regfilename As String = StringCrypto("" & System.Windows.Forms.Application.ProductName.ToString) & ".nice"
        Dim regfilenameandpath As String = StrFiltering(regfilename)
        If System.IO.File.Exists(filedirectory & regfilenameandpath) = True Then
            ' The decrypted content must be "True" or "False", or Convert.ToBoolean throws.
            ' StartLic calls this before its Try block, so that exception reaches StartLic's
            ' caller.
            Dim checkstatus As Boolean = Convert.ToBoolean(ReadFileStream(filedirectory & regfilenameandpath))
            ShowForm = checkstatus
        End If
    End Sub
    ''' <summary>
    ''' Crypto is the plain value to store. ReadLocalCheckbox later parses it as a Boolean. Any
    ''' existing file is replaced, and the return value is always 44.
    ''' </summary>
    Friend Shared Function WriteLocalCheckbox(ByVal Crypto As String) As Integer
        Dim filedirectory As String = System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\"
        Dim regfilename As String = StringCrypto("" & System.Windows.Forms.Application.ProductName.ToString) & ".nice"
        Dim regfilenameandpath As String = StrFiltering(regfilename)
        If System.IO.File.Exists(filedirectory & regfilenameandpath) = False Then
            System.IO.File.WriteAllText(filedirectory & regfilenameandpath, StrFiltering(StringCrypto(Crypto)))
        Else
            File.Delete(filedirectory & regfilenameandpath)
            System.IO.File.WriteAllText(filedirectory & regfilenameandpath, StrFiltering(StringCrypto(Crypto)))
        End If
        Return 44
    End Function
    ''' <summary>
    ''' Swaps \ = + / for Æ Å Ø ½ so that Base64 text can be used in file names and file contents;
    ''' for example, "ab+/=" becomes "abØ½Å". ReadFileStream2 reverses this, and Base64 output never
    ''' contains the replacement characters.
    ''' </summary>
    Private Shared Function StrFiltering(ByVal strer As String) As String
        strer = strer.Replace("\"c, "Æ"c)
        strer = strer.Replace("="c, "Å"c)
        strer = strer.Replace("+"c, "Ø"c)
        strer = strer.Replace("/"c, "½"c)
        Return strer
    End Function
    Private Shared Function ReadFileStream2(ByVal strer As String) As String
        strer = strer.Replace("Æ"c, "\"c)
        strer = strer.Replace("Å"c, "="c)
        strer = strer.Replace("Ø"c, "+"c)
        strer = strer.Replace("½"c, "/"c)
        Return strer
    End Function


    ''' <summary>
    ''' Expects Base64 input and throws FormatException otherwise, or CryptographicException on bad
    ''' padding. SendData relies on these exceptions to fall back to the raw reply. The IV must be
    ''' 16 ASCII bytes to match the default 128-bit Rijndael block.
    ''' </summary>
    Private Shared Function DecryptRijndael(ByVal Data As String, ByVal Pass As String, ByVal Salt As String, ByVal HashName As String, ByVal PasswordIterations As Integer, ByVal InitialVector As String, ByVal KeySize As Integer) As String
        ' Convert strings into byte arrays.
        ' Let us assume that strings only contain ASCII codes.
        ' If strings include Unicode characters, use Unicode, UTF7, or UTF8
        Dim initialVectorBytes As Byte() = Text.Encoding.ASCII.GetBytes(InitialVector)

        ' Convert our salt value into a byte array.
        Dim saltValueBytes As Byte() = Text.Encoding.ASCII.GetBytes(Salt)
        Dim cipherTextBytes As Byte() = Convert.FromBase64String(Data)

        Dim derivedPassword As New PasswordDeriveBytes(Pass, saltValueBytes, HashName, PasswordIterations)
        ' For KeySize 256, KeySize \ 8 requests 32 key bytes from PasswordDeriveBytes.
        Dim keyBytes As Byte() = derivedPassword.GetBytes(KeySize \ 8)
        ' Initialize Rijndael key object.
        Dim symmetricKey As New RijndaelManaged()
        symmetricKey.Mode = CipherMode.CBC
        ' Generate decryptor from the existing key bytes and initialization 
        ' vector. Key size will be defined based on the number of the key 
        ' bytes.
        Dim decryptor As ICryptoTransform = symmetricKey.CreateDecryptor(keyBytes, initialVectorBytes)

        ' Define memory stream which will be used to hold encrypted data.
        Dim cipherStream As New System.IO.MemoryStream(cipherTextBytes)

        ' Define cryptographic stream which will read the decrypted data.
        Dim decryptStream As New CryptoStream(cipherStream, _
                        decryptor, _
                        CryptoStreamMode.Read)

        ' Since at this point we don't know what the size of decrypted data
        ' will be, allocate the buffer long enough to hold ciphertext;
        ' plaintext is never longer than ciphertext.
        Dim plainTextBytes As Byte() = New Byte(cipherTextBytes.Length - 1) {}

        ' Start decrypting.
        Dim decryptedByteCount As Integer = decryptStream.Read(plainTextBytes, _
                                        0, _
                                        plainTextBytes.Length)

        ' Close both streams.
        cipherStream.Close()
        decryptStream.Close()

        ' Convert decrypted data into a string. 
        ' Let us assume that the original plaintext string was UTF8-encoded.
        Dim plainText As String = System.Text.Encoding.UTF8.GetString(plainTextBytes, _
                0, _
                decryptedByteCount)

        ' Return decrypted string.
        Return plainText
    End Function
    ''' <summary>
    ''' Encrypts the UTF-8 bytes in CBC mode with the default padding and returns Base64, which
    ''' DecryptRijndael reverses when given the same parameters.
    ''' </summary>
    Private Shared Function EncryptRijndael(ByVal Data As String, _
           ByVal Pass As String, _
           ByVal Salt As String, _
           ByVal HashName As String, _
           ByVal PasswordIterations As Integer, _
           ByVal InitialVector As String, _
           ByVal KeySize As Integer) _
            As String

        ' Convert strings into byte arrays.
        ' Let us assume that strings only contain ASCII codes.
        ' If strings include Unicode characters, use Unicode, UTF7, or UTF8
        ' encoding.
        Dim InitialVectorBytes As Byte()
        InitialVectorBytes = Text.Encoding.ASCII.GetBytes(InitialVector)

        ' Convert our salt value into a byte array.
        Dim SaltValueBytes As Byte()
        SaltValueBytes = Text.Encoding.ASCII.GetBytes(Salt)

        ' Allocate the byte array to hold our plaintext.
        Dim PlainTextBytes As Byte()
        PlainTextBytes = Text.Encoding.UTF8.GetBytes(Data)

        ' First, we must create a password, from which the key will be 
        ' derived. This password can be generated from the specified 
        ' passphrase and salt value. The password will be created using
        ' the specified hash algorithm. Password creation can be done in
        ' several iterations.
        Dim DerivedPassword As System.Security.Cryptography.PasswordDeriveBytes
        DerivedPassword = New System.Security.Cryptography.PasswordDeriveBytes(Pass, SaltValueBytes, HashName, PasswordIterations)

        ' Use the password to generate pseudo-random bytes for the encryption
        ' key. Specify the size of the key in bytes (instead of bits).
        Dim KeyBytes As Byte()
        KeyBytes = DerivedPassword.GetBytes(KeySize \ 8)

        ' Create uninitialized Rijndael encryption object.
        Dim SymmetricKey As RijndaelManaged
        SymmetricKey = New RijndaelManaged()
        ' It is reasonable to set encryption mode to Cipher Block Chaining
        ' (CBC). Use default options for other symmetric key parameters.
        SymmetricKey.Mode = CipherMode.CBC
        ' Generate encryptor from the existing key bytes and initialization 
        ' vector. Key size will be defined based on the number of the key 
        ' bytes.
        Dim Encryptor As ICryptoTransform
        Encryptor = SymmetricKey.CreateEncryptor(KeyBytes, InitialVectorBytes)
        ' Define memory stream which will be used to hold encrypted data.
        Dim MemoryStreamOfEncripted As IO.MemoryStream
        MemoryStreamOfEncripted = New IO.MemoryStream()

        ' Define cryptographic stream used for encryption.
        Dim EncryptStream As CryptoStream
        EncryptStream = New CryptoStream(MemoryStreamOfEncripted, Encryptor, CryptoStreamMode.Write)

        ' Start encrypting.
        EncryptStream.Write(PlainTextBytes, 0, PlainTextBytes.Length)

        ' Finish encrypting.
        EncryptStream.FlushFinalBlock()

        ' Convert our encrypted data from a memory stream into a byte array.
        Dim CipherTextBytes As Byte()
        ' FlushFinalBlock must come before ToArray, otherwise the last padded block would be
        ' missing from the ciphertext.
        CipherTextBytes = MemoryStreamOfEncripted.ToArray()

        ' Close both streams.
        MemoryStreamOfEncripted.Close()
        EncryptStream.Close()

        ' Convert encrypted data into a base64-encoded string.
        Dim CipherText As String
        ' Base64 can contain + / =, which StrFiltering replaces wherever this output becomes a
        ' file name or file contents.
        CipherText = Convert.ToBase64String(CipherTextBytes)

        ' Return encrypted string.
        EncryptRijndael = CipherText
    End Function

End Class
