Imports System.Management
Imports System.Security.Cryptography
Imports System.Text

Module LibreriaCrittografia

    ''' <summary>
    ''' Creates a 1024-bit RSA pair and returns both halves as Base64 CSP blobs. Item1 holds the
    ''' private blob, which Decrypt expects, and Item2 the public one, which Encrypt expects.
    ''' </summary>
    Public Function CreateKeyPair() As Tuple(Of String, String)

        Dim cspParams = New CspParameters() With {.ProviderType = 1}
        Dim rsaProvider = New RSACryptoServiceProvider(1024, cspParams)

        Dim publicKey = Convert.ToBase64String(rsaProvider.ExportCspBlob(False))
        Dim privateKey = Convert.ToBase64String(rsaProvider.ExportCspBlob(True))
        Return New Tuple(Of String, String)(privateKey, publicKey)
    End Function

    ''' <summary>
    ''' Uses PKCS#1 v1.5 padding (the False argument). With a 1024-bit key the UTF-8 bytes of data
    ''' may be at most 117, and longer input makes Encrypt throw a CryptographicException.
    ''' </summary>
    Public Function Encrypt(ByVal publicKey As String, ByVal data As String) As Byte()
        Dim cspParams = New CspParameters() With {.ProviderType = 1}
        Dim rsaProvider = New RSACryptoServiceProvider(cspParams)
        rsaProvider.ImportCspBlob(Convert.FromBase64String(publicKey))

        Dim encryptedBytes = rsaProvider.Encrypt(Encoding.UTF8.GetBytes(data), False)
        Return encryptedBytes
    End Function

    ''' <summary>
    ''' The private blob must belong to the same pair as the public key used to encrypt, and the
    ''' padding flag must stay False, or Decrypt throws.
    ''' </summary>
    Public Function Decrypt(ByVal privateKey As String, ByVal encryptedBytes As Byte()) As String
        Dim cspParams = New CspParameters() With {.ProviderType = 1}
        Dim rsaProvider = New RSACryptoServiceProvider(cspParams)
        rsaProvider.ImportCspBlob(Convert.FromBase64String(privateKey))

        Dim plainBytes = rsaProvider.Decrypt(encryptedBytes, False)
        Dim plainText = Encoding.UTF8.GetString(plainBytes, 0, plainBytes.Length)
        Return plainText
    End Function

    ''' <summary>
    ''' Builds machine-bound license keys. The first constructor reads the machine code from the
    ''' registry and the second takes it as a string. Key generation and key comparison both fold in
    ''' CPUID.
    ''' </summary>
    Public Class SecurityClass
        ' Working class for software license
        Private objMOS As ManagementObjectSearcher
        Private objMOC As ManagementObjectCollection
        Private objMO As ManagementObject
        Private usrKey As String = String.Empty
        Private usrName As String = String.Empty
        Private usrEmail As String = String.Empty
        Private usrCompany As String = String.Empty
        Public CPUID As String = String.Empty
        Dim BlockedKeys As New List(Of String)

        ' New Key
        Public Sub New(name As String, email As String, Company As String, Key As String)
            usrName = name
            usrEmail = email
            usrCompany = Company

            ' Check that the key is not used
            ' BlockedKeys : insert here the list of used license key
            For Each c In BlockedKeys
                ' On a match, the constructor returns before usrKey and CPUID are set. Both then
                ' stay empty, so CompareKeys later returns False.
                If BlockedKeys(c) = Key Then
                    MessageBox.Show("Your key is invalid!", "Invalid Key!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
            Next

            ' Get MAchine Code
            usrKey = Key
            Dim objRegKey As Microsoft.Win32.RegistryKey
            Dim DeviceInfo() As Byte
            objRegKey = My.Computer.Registry.LocalMachine.OpenSubKey("System\MountedDevices", False)
            ' If the C: entry is absent, GetValue returns Nothing and BitConverter.ToString on the
            ' next line throws.
            DeviceInfo = CType(My.Computer.Registry.GetValue("HKEY_Local_Machine\System\MountedDevices", "\DosDevices\C:", Nothing), Byte())
            ' Produces uppercase, dash-separated hex; for example, bytes 0x1A and 0x2B become
            ' "1A-2B".
            CPUID = BitConverter.ToString(DeviceInfo)
            objRegKey.Close()
        End Sub

        Public Sub New(name As String, email As String, Company As String, machineCode As String, Key As String)
            ' Verify License
            usrName = name
            usrEmail = email
            usrCompany = Company
            CPUID = machineCode
        End Sub

        ''' <summary>
        ''' Chains MD5 hashes: one per field, one over the space-joined name, mail and company
        ''' hashes, then one over that result plus CPUID. Identical user details therefore give
        ''' different keys on different machines.
        ''' </summary>
        Private Function GenerateKey(UserName As String, eMail As String, Company As String) As String
            ' Generate Key
            Dim strName As String = getMD5Hash(UserName)
            Dim strMail As String = getMD5Hash(eMail)
            Dim strCompany As String = getMD5Hash(Company)
            Dim strCode1 As String = getMD5Hash($"{strName} {strMail}")
            Dim strCode2 As String = getMD5Hash($"{strName} {strMail} {strCompany}")
            Dim strcode As String = getMD5Hash($"{strCode2} {CPUID}")
            Return strcode
        End Function

        Private Function GenerateEmailKey(UserName As String, eMail As String, Company As String) As String
            ' Generate Key
            Dim strCPU = getMD5Hash(CPUID)
            Dim strcode As String = getMD5Hash($"{UserName} {Company} {eMail} {strCPU}")
            Return strcode
        End Function


        ''' <summary>
        ''' Compares the regenerated key with usrKey by exact string equality. The 1 or 0 result
        ''' converts to True or False.
        ''' </summary>
        Public Function CompareKeys() As Boolean
            ' Compare Key
            Dim strCode As String = GenerateKey(usrName, usrEmail, usrCompany)
            Return If(usrKey = strCode, 1, 0)
        End Function

        Private Function getMD5Hash(ByVal strToHash As String) As String
            Dim md5Obj As New MD5CryptoServiceProvider()
            ' ASCII encoding maps every non-ASCII character to '?', so inputs that differ only in
            ' such characters hash the same.
            Dim bytesToHash() As Byte = System.Text.Encoding.ASCII.GetBytes(strToHash)
            bytesToHash = md5Obj.ComputeHash(bytesToHash)
            Dim strResult As String = String.Empty
            ' Format "x2" writes two lowercase hex digits per byte, giving 32 characters for the
            ' 16-byte hash.
            For Each b As Byte In bytesToHash
                strResult += b.ToString("x2")
            Next
            Return strResult
        End Function

        Public Function ReturnKey() As String
            Return GenerateKey(usrName, usrEmail, usrCompany)
        End Function

    End Class
End Module
