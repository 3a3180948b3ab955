Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Keeps one license string per user as an encrypted file in the roaming application-data folder,
''' under a subfolder named after the product.
''' </summary>
Friend Class LicenseStore

    ''' <summary>
    ''' Returns 401 and sets _LicStatus to the decrypted file text when the license file exists,
    ''' otherwise 402 with _LicStatus left as it was. The product folder is created either way.
    ''' </summary>
    Friend Shared Function CheckLicense() As Integer
        Dim folderPath As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\" & Application.ProductName
        ' Encrypt uses a fixed pass phrase, salt and IV, so the same product name always gives the
        ' same file name. Base64 output can contain "/", which EncodeSpecialChars swaps out so the
        ' name stays a single path segment.
        Dim licenseName As String = Encrypt(Application.ProductName) & ".lic"
        Dim fileName As String = EncodeSpecialChars(licenseName)
        If Not Directory.Exists(folderPath) Then
            Directory.CreateDirectory(folderPath)
        End If
        If File.Exists(folderPath & "\" & fileName) Then
            _LicStatus = ReadLicenseFile(folderPath & "\" & fileName)
            Return 401
        End If
        Return 402
    End Function

    ''' <summary>
    ''' Builds the same path as CheckLicense and WriteLicense, so the three must stay in step or a
    ''' written license will not be found.
    ''' </summary>
    Friend Shared Function GetLicenseFilePath() As String
        Dim folderPath As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\" & Application.ProductName
        Dim licenseName As String = Encrypt(Application.ProductName) & ".lic"
        Dim fileName As String = EncodeSpecialChars(licenseName)
        If Not Directory.Exists(folderPath) Then
            Directory.CreateDirectory(folderPath)
        End If
        Return folderPath & "\" & fileName
    End Function

    ''' <summary>
    ''' Decrypt uses the TextDecoder Decrypt* values and Encrypt uses the Encrypt* values, so both
    ''' sets must hold matching values for a round trip.
    ''' </summary>
    Private Shared Function Decrypt(ByVal text As String) As String
        Return DecryptString(text, TextDecoder.DecryptPassPhrase, TextDecoder.DecryptSaltValue, TextDecoder.DecryptHashAlgorithm, 1024, TextDecoder.DecryptInitVector, 256)
    End Function

    Private Shared Function Encrypt(ByVal text As String) As String
        Return EncryptString(text, TextDecoder.EncryptPassPhrase, TextDecoder.EncryptSaltValue, TextDecoder.EncryptHashAlgorithm, 1024, TextDecoder.EncryptInitVector, 256)
    End Function

    ''' <summary>
    ''' Replaces any existing file with the encoded ciphertext and always returns 44. It does not
    ''' create the folder, so CheckLicense or GetLicenseFilePath must run first or WriteAllText
    ''' throws.
    ''' </summary>
    Friend Shared Function WriteLicense(ByVal settings As String) As Integer
        Dim folderPath As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\" & Application.ProductName
        Dim licenseName As String = Encrypt(Application.ProductName) & ".lic"
        Dim fileName As String = EncodeSpecialChars(licenseName)
        If Not File.Exists(folderPath & "\" & fileName) Then
            File.WriteAllText(folderPath & "\" & fileName, EncodeSpecialChars(Encrypt(settings)))
        Else
            File.Delete(folderPath & "\" & fileName)
            File.WriteAllText(folderPath & "\" & fileName, EncodeSpecialChars(Encrypt(settings)))
        End If
        Return 44
    End Function

    ''' <summary>
    ''' Returns "" when the file is missing. Trim drops surrounding whitespace before the Base64
    ''' parse, and bad Base64 or a key mismatch throws from Decrypt uncaught.
    ''' </summary>
    Private Shared Function ReadLicenseFile(ByVal filePath As String) As String
        Dim result As String = ""
        Dim content As String = ""
        If File.Exists(filePath) Then
            content = DecodeSpecialChars(File.ReadAllText(filePath))
            result = Decrypt(DecodeSpecialChars(content.Trim()))
        End If
        Return result
    End Function

    ''' <summary>
    ''' Base64 never produces Æ, Å, Ø or ½, so DecodeSpecialChars restores encrypted text exactly.
    ''' </summary>
    Private Shared Function EncodeSpecialChars(ByVal text As String) As String
        text = text.Replace("\"c, "Æ"c)
        text = text.Replace("="c, "Å"c)
        text = text.Replace("+"c, "Ø"c)
        text = text.Replace("/"c, "½"c)
        Return text
    End Function

    Private Shared Function DecodeSpecialChars(ByVal text As String) As String
        text = text.Replace("Æ"c, "\"c)
        text = text.Replace("Å"c, "="c)
        text = text.Replace("Ø"c, "+"c)
        text = text.Replace("½"c, "/"c)
        Return text
    End Function

    ''' <summary>
    ''' The key is keySize \ 8 = 32 bytes derived from the pass phrase and ASCII salt. The ASCII
    ''' initVector must be 16 bytes, Rijndael's default block size. CBC uses default padding, so 20
    ''' UTF-8 bytes give 32 cipher bytes and 44 Base64 characters.
    ''' </summary>
    Private Shared Function EncryptString(ByVal plainText As String, ByVal passPhrase As String, ByVal saltValue As String, ByVal hashName As String, ByVal passwordIterations As Integer, ByVal initVector As String, ByVal keySize As Integer) As String
        Dim initVectorBytes As Byte() = Encoding.ASCII.GetBytes(initVector)
        Dim saltValueBytes As Byte() = Encoding.ASCII.GetBytes(saltValue)
        Dim plainTextBytes As Byte() = Encoding.UTF8.GetBytes(plainText)
        Dim password As New PasswordDeriveBytes(passPhrase, saltValueBytes, hashName, passwordIterations)
        Dim keyBytes As Byte() = password.GetBytes(keySize \ 8)
        Dim symmetricKey As New RijndaelManaged()
        symmetricKey.Mode = CipherMode.CBC
        Dim encryptor As ICryptoTransform = symmetricKey.CreateEncryptor(keyBytes, initVectorBytes)
        Dim memStream As New MemoryStream()
        Dim cryptStream As New CryptoStream(memStream, encryptor, CryptoStreamMode.Write)
        cryptStream.Write(plainTextBytes, 0, plainTextBytes.Length)
        ' Writes the padded last block. Without it, ToArray would miss the final bytes.
        cryptStream.FlushFinalBlock()
        Dim cipherTextBytes As Byte() = memStream.ToArray()
        memStream.Close()
        cryptStream.Close()
        Dim cipherText As String = Convert.ToBase64String(cipherTextBytes)
        Return cipherText
    End Function

    Private Shared Function DecryptString(ByVal cipherText As String, ByVal passPhrase As String, ByVal saltValue As String, ByVal hashName As String, ByVal passwordIterations As Integer, ByVal initVector As String, ByVal keySize As Integer) As String
        Dim initVectorBytes As Byte() = Encoding.ASCII.GetBytes(initVector)
        Dim saltValueBytes As Byte() = Encoding.ASCII.GetBytes(saltValue)
        Dim cipherTextBytes As Byte() = Convert.FromBase64String(cipherText)
        Dim password As New PasswordDeriveBytes(passPhrase, saltValueBytes, hashName, passwordIterations)
        Dim keyBytes As Byte() = password.GetBytes(keySize \ 8)
        Dim symmetricKey As New RijndaelManaged()
        symmetricKey.Mode = CipherMode.CBC
        Dim decryptor As ICryptoTransform = symmetricKey.CreateDecryptor(keyBytes, initVectorBytes)
        Dim memStream As New MemoryStream(cipherTextBytes)
        Dim cryptStream As New CryptoStream(memStream, decryptor, CryptoStreamMode.Read)
        ' Padding only adds bytes, so a buffer the size of the ciphertext always has room for the
        ' plaintext.
        Dim plainTextBytes As Byte() = New Byte(cipherTextBytes.Length - 1) {}
        Dim decryptedByteCount As Integer = cryptStream.Read(plainTextBytes, 0, plainTextBytes.Length)
        memStream.Close()
        cryptStream.Close()
        ' decryptedByteCount trims the unused tail of the buffer, so no trailing zero bytes reach
        ' the string.
        Dim plainText As String = Encoding.UTF8.GetString(plainTextBytes, 0, decryptedByteCount)
        Return plainText
    End Function

    ''' <summary>
    ''' Holds the text read by the last CheckLicense call that found a file, and stays "" until
    ''' then.
    ''' </summary>
    Friend Shared _LicStatus As String = ""
    ' The product the version service is asked about.
    Friend Shared _prodName As String = "alririx"
End Class
