Module Security

#Region "Licencing"

#Region "New Evaluation Licence Stuff"
    Public LastStoredDate As Date
    Public FirstInstall As Date
    Public FullEvaluation As Boolean = False 'Set this true to disallow saving anything
    Public EvaluationDays As Long = 36500 ' we are now totally unrestricted

    Public Function CheckLicence(DisplayMessage As Boolean) As Boolean
        Dim LicenceInstalled As Boolean
        Try
            ' Check for an encrypted licence file
            Dim DefaultFile As New IniFile(DefaultsFileName)

            If GetSetting("VGB", "VGB", "FirstInstall", "FirstInstall") = "FirstInstall" Then
                SaveSetting("VGB", "VGB", "FirstInstall", Format(Now(), "Long Date"))
                FirstInstall = Now()
            Else
                FirstInstall = Date.Parse(GetSetting("VGB", "VGB", "FirstInstall", "FirstInstall"))
            End If

            ' Store the last logged on date
            Dim lastLogonDate As String
            lastLogonDate = GetSetting("VGB", "VGB", "LastLogonDate", "1 January 1900")
            LastStoredDate = Date.Parse(lastLogonDate)

            If Date.Compare(Now(), LastStoredDate) < 0 Then
                ' The clock is earlier than the last stored date
            Else
                LastStoredDate = Now()
                SaveSetting("VGB", "VGB", "LastLogonDate", Format(LastStoredDate, "Long Date"))
            End If

            Administrator = False

            ' Now check each Licence Scheme
            If CheckAllLicenceTypes(DisplayMessage) = True Then
                LicenceInstalled = True
            Else
                ' If we have got this far there is no valid licence file
                LicenceInstalled = False
                Administrator = True

                If DisplayMessage = True Then
                    HelpMessage("Evaluation Licence : Product is limited to displaying " & BoreholeLimit() & " Boreholes" & Chr(13) &
                                " Contact licensing@vendor.example for licencing details.")
                End If
            End If

            If LicenceInstalled Then
                My.Forms.frmVelneBex.BackgroundImage = Nothing
            End If

        Catch ex As Exception
            LicenceInstalled = False
        End Try

        Return LicenceInstalled

    End Function


    Public Function CheckFileLicence() As Boolean

        Dim FileText As String
        Dim ID As String
        Dim Serial As Date
        Dim ExpireDate As Date

        Dim files As String() = System.IO.Directory.GetFiles(VGBLicenceFolder, "*.VgbLic")


        'Check the VGB Folder
        For Each FileName In files
            Using MyFileReader As New System.IO.StreamReader(FileName)
                FileText = MyFileReader.ReadLine()
                ' Decode here
                FileText = Decrypt(FileText)
                ID = fParse(FileText, 1, Chr(13))
                If Left(ID, 1) = "-" Then
                    ID = Mid(ID, 2)
                End If
                Company = fParse(FileText, 3, Chr(13))
                Serial = Date.Parse(fParse(FileText, 4, Chr(13)))
                ExpireDate = Date.Parse(fParse(FileText, 5, Chr(13)))

                If ProductID = ID Then
                    If Date.Compare(LastStoredDate, Serial) > 0 And Date.Compare(LastStoredDate, ExpireDate) < 0 Then
                        Return True
                    End If
                End If
            End Using
        Next


        Return CheckFileLicence

    End Function


    ''' <summary>
    ''' This function will cycle through all the licence schemes and see if the user has a valid licence that overrides
    ''' </summary>
    ''' <returns>False if this user needs to buy a licence or is evaluating and true if they have a licence </returns>
    ''' <remarks></remarks>
    Public Function CheckAllLicenceTypes(ByVal helpmessages As Boolean) As Boolean
        ' Set default
        CheckAllLicenceTypes = False
        EvaluationVersion = True

        Try
            ' Check for file licences
            ' Each licence type must override the previous type. This is just for clarity not because it will make any difference
            If CheckFileLicence() = True Then
                ' Nothing At the moment or at all
            End If

            ' Wide Open Evaluation Dude !!!!
            CheckAllLicenceTypes = True
            Company = "licensee@mail.example"

            ' Everything checks out so we have a copy of the software and are good to go
            Administrator = True
            If CheckAllLicenceTypes Then
                EvaluationVersion = False
            End If

            If Administrator = True And helpmessages = True Then
                Call HelpMessage("Administrator permission granted")
            End If

        Catch ex As Exception
            Return False
        End Try

    End Function

    Public Function ValidateDongle(ByVal SerialNumber As Long, ByVal ExpiryDateString As String, ByVal Helpmessages As Boolean) As Boolean
        Dim FoundSerial As Boolean = False

        Dim usCulture As New System.Globalization.CultureInfo("en-ZA")
        Dim ExpireDate As Date

        ValidateDongle = False

        ExpireDate = Date.Parse(ExpiryDateString, usCulture)

        For Each drive In My.Computer.FileSystem.Drives
            Try
                Diagnostics.Debug.Print(GetDriveSerialNumber(drive.Name))
                If Math.Abs(GetDriveSerialNumber(drive.Name)) = Math.Abs(SerialNumber) Then
                    LicenceMessage = " Using Dongle : " & SerialNumber & " : " & ExpireDate
                    FoundSerial = True
                End If

                If FoundSerial = True Then
                    If Date.Compare(LastStoredDate, ExpireDate) < 0 Then
                        ValidateDongle = True
                        If Helpmessages = True Then
                            Call HelpMessage("Acquired Valid Hardware Licence : Valid until " & ExpiryDateString)
                            ValidateDongle = True
                            Exit For
                        End If
                    End If
                End If

            Catch ex As Exception
                'Just ignore for now
            End Try
        Next


    End Function

    Public Function ValidateUsername(ByVal username As String, ByVal machinename As String, ByVal userdomainname As String, ByVal ExpireDateString As String, ByVal HelpMessages As Boolean) As Boolean

        Dim GoodSerial As Boolean
        Dim ExpireDate As Date

        Try
            Dim usCulture As New System.Globalization.CultureInfo("en-ZA")
            usCulture.DateTimeFormat.ShortDatePattern = "yyyy/mm/dd"

            ValidateUsername = False

            ExpireDate = Date.Parse(ExpireDateString, usCulture)

            ' Validate Serial
            GoodSerial = False
            Dim Valid As Integer = 0

            If UCase(Environment.UserName) = UCase(username) Or username = "*" Then
                Valid += 1
            End If

            If UCase(Environment.MachineName) = UCase(machinename) Or machinename = "*" Then
                Valid += 1
            End If

            If UCase(Environment.UserDomainName) = UCase(userdomainname) Or userdomainname = "*" Then
                Valid += 1
            End If

            ' Serial Is Good. Blindly Accept !
            If Valid = 3 Then ' Despite being 3 as our Boolean addition above
                GoodSerial = True
                LicenceMessage = " Using Licence : " & username & " : " & machinename & " : " & userdomainname & " Expires : " & ExpireDateString
            Else
                GoodSerial = False
            End If

            ' Validate the Expiry Date
            If GoodSerial = True Then
                If Date.Compare(LastStoredDate, ExpireDate) < 0 Then
                    ValidateUsername = True
                    If HelpMessages = True Then
                        Call HelpMessage("Acquired Valid Software Licence : Valid until " & ExpireDateString)
                    End If
                Else
                    ValidateUsername = False
                    LicenceMessage = " Using Licence : " & username & " : " & machinename & " : " & userdomainname & " Expires : " & ExpireDateString & "  Expired."
                    If HelpMessages = True Then
                        Call HelpMessage("Licence Expired. Reverting to evaluation version. If you have a valid licence, then download an updated version from www.vendor.example. The current installed software version is " & My.Application.Info.Version.ToString())
                    End If
                End If

            End If


        Catch ex As Exception
            ValidateUsername = False
            FormatError(ex, "Unable to validate username", False, 0)
        End Try

    End Function

#End Region

    Public Function BoreholeLimit() As Long
        If CheckLicence(False) = True Then
            BoreholeLimit = 999999999999999
        Else
            BoreholeLimit = 999999999999999
        End If
    End Function
    Public Function RecordLimit() As Long
        If CheckLicence(False) = True Then
            RecordLimit = 999999999999999
        Else
            RecordLimit = 999999999999999
        End If
    End Function
#End Region


    Public Function IsLorveza() As Boolean
        Try
            IsLorveza = False
            If Environment.MachineName = "DEV-TAB.example" Or Environment.MachineName = "DEV-PC1.example" Then
                IsLorveza = True
            End If
            If Environment.MachineName = "DEV-PC2.example" Then
                IsLorveza = True
            End If
            If Environment.MachineName = "DEV-PC3.example" Then
                IsLorveza = True
            End If
            If Environment.MachineName = "DEV-LAPTOP.example" Then
                IsLorveza = True
            End If
            If Environment.MachineName = "DEV-DESKTOP.example" Then
                IsLorveza = True
            End If
        Catch ex As Exception
            IsLorveza = False
        End Try
    End Function

    '*********************************************************************
    ' -> Function: SimpleCrypt
    ' -> Purpose: En / Decrypts a given String using various methods
    ' -> Return: En/Decrypted String
    '**********************************************************************
    Public Function SimpleCrypt(ByVal Text As String) As String

        'Simple Encryption Module
        Dim Temp As String = ""
        Dim X As Integer
        For X = 1 To Len(Text)
            'ASCII values from 0 - 127 and get Ascii + 128
            If Asc(Mid(Text, X, 1)) < 128 Then
                Temp = Asc(Mid(Text, X, 1)) + 128
                'ASCII values from 128 - 255 and get Ascii - 128
            ElseIf Asc(Mid(Text, X, 1)) > 128 Then
                Temp = Asc(Mid(Text, X, 1)) - 128
            End If
            'Replace Mid() With Altered ASCII
            Mid(Text, X, 1) = Chr(CInt(Temp))
        Next X
        Return Text
    End Function

    Public Function Encrypt(ByVal plainText As String) As String
        ' Variables
        Dim passPhrase As String = "yourPassPhrase"       ' can be any string
        Dim saltValue As String = "mySaltValue"        ' can be any string
        Dim hashAlgorithm As String = "SHA1"             ' can be "MD5"
        Dim passwordIterations As Integer = 2                  ' can be any number
        Dim initVector As String = "@1B2c3D4e5F6g7H8" ' must be 16 bytes
        Dim keySize As Integer = 256                ' can be 192 or 128

        ' Convert strings defining encryption key characteristics.
        Dim initVectorBytes As Byte() = System.Text.Encoding.ASCII.GetBytes(initVector)
        Dim saltValueBytes As Byte() = System.Text.Encoding.ASCII.GetBytes(saltValue)
        ' Convert our plaintext into a byte array.
        Dim plainTextBytes As Byte() = System.Text.Encoding.UTF8.GetBytes(plainText)
        ' First, we must create a password, from which the key will be derived.
        ' This password will be generated from the specified passphrase and 
        ' salt value. The password will be created using the specified hash 
        ' algorithm. Password creation can be done in several iterations.
        Dim password As New System.Security.Cryptography.PasswordDeriveBytes(passPhrase, saltValueBytes, hashAlgorithm, passwordIterations)

        ' Use the password to generate pseudo-random bytes for the encryption
        ' key. Specify the size of the key in bytes (instead of bits).
        Dim keyBytes As Byte() = password.GetBytes(keySize \ 8)

        ' Create uninitialized Rijndael encryption object.
        Dim symmetricKey As New System.Security.Cryptography.RijndaelManaged()

        ' It is reasonable to set encryption mode to Cipher Block Chaining
        ' (CBC). Use default options for other symmetric key parameters.
        symmetricKey.Mode = System.Security.Cryptography.CipherMode.CBC

        ' Generate encryptor from the existing key bytes and initialization 
        ' vector. Key size will be defined based on the number of the key 
        ' bytes.
        Dim encryptor As System.Security.Cryptography.ICryptoTransform = symmetricKey.CreateEncryptor(keyBytes, initVectorBytes)

        ' Define memory stream which will be used to hold encrypted data.
        Dim memoryStream As New System.IO.MemoryStream()

        ' Define cryptographic stream which will be used to encrypt the data.
        Dim cryptoStream As New System.Security.Cryptography.CryptoStream(memoryStream, encryptor, System.Security.Cryptography.CryptoStreamMode.Write)

        ' Start encrypting.
        cryptoStream.Write(plainTextBytes, 0, plainTextBytes.Length)

        ' Finish encrypting.
        cryptoStream.FlushFinalBlock()

        ' Convert our encrypted data from a memory stream into a byte array.
        Dim cipherTextBytes As Byte() = memoryStream.ToArray()

        ' Close both streams.
        memoryStream.Close()
        cryptoStream.Close()

        ' Convert encrypted data into a base64-encoded string.
        Dim cipherText As String = Convert.ToBase64String(cipherTextBytes)

        ' Return encrypted string.
        Encrypt = cipherText
    End Function

    Public Function Decrypt(ByVal cipherText As String) As String
        Dim initVectorBytes As Byte(), saltValueBytes As Byte(), cipherTextBytes As Byte(), password As System.Security.Cryptography.PasswordDeriveBytes, keyBytes As Byte(), symmetricKey As System.Security.Cryptography.RijndaelManaged, decryptor As System.Security.Cryptography.ICryptoTransform, memoryStream As System.IO.MemoryStream, cryptoStream As System.Security.Cryptography.CryptoStream, plainTextBytes As Byte(), decryptedByteCount As Integer, plainText As String
        ' Variables
        Dim passPhrase As String = "yourPassPhrase"       ' can be any string
        Dim saltValue As String = "mySaltValue"        ' can be any string
        Dim hashAlgorithm As String = "SHA1"             ' can be "MD5"
        Dim passwordIterations As Integer = 2                  ' can be any number
        Dim initVector As String = "@1B2c3D4e5F6g7H8" ' must be 16 bytes
        Dim keySize As Integer = 256                ' can be 192 or 128

        ' Convert strings defining encryption key characteristics.
        initVectorBytes = System.Text.Encoding.ASCII.GetBytes(initVector)
        saltValueBytes = System.Text.Encoding.ASCII.GetBytes(saltValue)
        ' Convert our ciphertext into a byte array.
        cipherTextBytes = Convert.FromBase64String(cipherText)
        ' First, we must create a password, from which the key will be 
        ' derived. This password will be generated from the specified 
        ' passphrase and salt value. The password will be created using
        ' the specified hash algorithm. Password creation can be done in
        ' several iterations.
        password = New System.Security.Cryptography.PasswordDeriveBytes(passPhrase, saltValueBytes, hashAlgorithm, passwordIterations)

        ' Use the password to generate pseudo-random bytes for the encryption
        ' key. Specify the size of the key in bytes (instead of bits).
        keyBytes = password.GetBytes(keySize \ 8)

        ' Create uninitialized Rijndael encryption object.
        symmetricKey = New System.Security.Cryptography.RijndaelManaged()

        ' It is reasonable to set encryption mode to Cipher Block Chaining
        ' (CBC). Use default options for other symmetric key parameters.
        symmetricKey.Mode = System.Security.Cryptography.CipherMode.CBC

        ' Generate decryptor from the existing key bytes and initialization 
        ' vector. Key size will be defined based on the number of the key 
        ' bytes.
        decryptor = symmetricKey.CreateDecryptor(keyBytes, initVectorBytes)

        ' Define memory stream which will be used to hold encrypted data.
        memoryStream = New System.IO.MemoryStream(cipherTextBytes)

        ' Define cryptographic stream which will be used to decrypt the data.
        cryptoStream = New System.Security.Cryptography.CryptoStream(memoryStream, decryptor, System.Security.Cryptography.CryptoStreamMode.Read)

        ' Since at this point we don't know the size of decrypted data,
        ' allocate a buffer long enough to hold ciphertext;
        ' plaintext is never longer than ciphertext.
        ReDim plainTextBytes(cipherTextBytes.Length - 1)

        ' Start decrypting.
        decryptedByteCount = cryptoStream.Read(plainTextBytes, 0, plainTextBytes.Length)

        ' Close both streams.
        memoryStream.Close()
        cryptoStream.Close()

        ' Convert decrypted data into a string. 
        ' Let us assume that the original plaintext string was UTF8-encoded.
        plainText = System.Text.Encoding.UTF8.GetString(plainTextBytes, 0, decryptedByteCount)

        ' Return decrypted string.
        Decrypt = plainText
    End Function

    Function CheckFolderWritePermission(ByVal PathName As String) As Boolean

        Try
            CheckFolderWritePermission = False
            'Check write Permission by creating a file
            Using FileWriter As New IO.StreamWriter(PathName & "/test.text", False)
                FileWriter.WriteLine("Test File Write")
            End Using
            'Delete Test File
            My.Computer.FileSystem.DeleteFile(PathName & "/test.text")
            ' If Successful, then we have write permission
            CheckFolderWritePermission = True
        Catch ex As Exception
            CheckFolderWritePermission = False
        End Try

    End Function

End Module
