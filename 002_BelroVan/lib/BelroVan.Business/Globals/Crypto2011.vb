Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

Partial Public Module Globals

    ''' <summary>
    ''' Encryption of the card numbers, driver licences and stored secrets, on .NET's own classes.
    ''' Data is encrypted with the data-encryption key (DEK, RSA): each value gets its own AES key,
    ''' which is wrapped with the DEK's public half. The DEK and the key-encryption key (KEK, RSA)
    ''' are kept in this machine's key store (a folder of the user's local application data, each
    ''' key wrapped with the serial-number key below); the DEK that was in force before the last key
    ''' rotation stays there as the old DEK for DecryptOldData. Keys and settings are wrapped with
    ''' an AES key derived from the property's serial number (SystemParam.SerialNum). Copies of the
    ''' keys go to removable media as IT_VM_KEY.DAT. A key store with no DEK gets a new one on first use.
    ''' </summary>
    Public Class Crypto2011
        Private Const StoreDEK As String = "BelroVan2011.DEK"
        Private Const StoreOldDEK As String = "BelroVan2011.DEK.Old"
        Private Const StoreKEK As String = "BelroVan2011.KEK"
        Private Shared ReadOnly Salt() As Byte = Encoding.UTF8.GetBytes("BelroVan.Crypto2011")
        Private Shared ReadOnly mLock As New Object
        Private Shared mSerial As String = Nothing

        ''' <summary>An RSA key pair (or public half) as the key rotation handles it.</summary>
        Public Class RsaKey
            Friend ReadOnly Rsa As RSACryptoServiceProvider
            Friend Sub New(ByVal oRsa As RSACryptoServiceProvider)
                Rsa = oRsa
            End Sub
            ''' <summary>The key as a binary blob (private part included when the key has it).</summary>
            Public Function GetRsaDer() As Byte()
                Return Rsa.ExportCspBlob(Not Rsa.PublicOnly)
            End Function
        End Class

        Public Shared mPrivateKEK As RsaKey
        Public Shared mPrivateDEK As RsaKey
        Public Shared mPublicDEK As RsaKey

#Region " Key store "
        ''' <summary>This machine's key store: a folder of the user's local application data.</summary>
        Private Shared Function StoreFile(ByVal sName As String) As String
            Return Path.Combine(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "BelroVan.KeyStore"), sName & ".key")
        End Function

        Private Shared Function OpenStored(ByVal sName As String) As RsaKey
            If Not File.Exists(StoreFile(sName)) Then Return Nothing
            Return KeyFromBlob(Convert.FromBase64String(DecryptKey(File.ReadAllText(StoreFile(sName)))))
        End Function

        ''' <summary>Keeps a key in the key store, wrapped with the serial-number key.</summary>
        Private Shared Sub Store(ByVal sName As String, ByVal oKey As RsaKey)
            Directory.CreateDirectory(Path.GetDirectoryName(StoreFile(sName)))
            File.WriteAllText(StoreFile(sName), EncryptKey(Convert.ToBase64String(oKey.GetRsaDer())))
        End Sub

        Private Shared Sub Remove(ByVal sName As String)
            If File.Exists(StoreFile(sName)) Then File.Delete(StoreFile(sName))
        End Sub

        Private Shared Function NewKey(ByVal iBits As Integer) As RsaKey
            Return New RsaKey(New RSACryptoServiceProvider(iBits) With {.PersistKeyInCsp = False})
        End Function

        Private Shared Function KeyFromBlob(ByVal blob() As Byte) As RsaKey
            Dim oRsa As New RSACryptoServiceProvider With {.PersistKeyInCsp = False}
            oRsa.ImportCspBlob(blob)
            Return New RsaKey(oRsa)
        End Function

        ''' <summary>The DEK in force: the one loaded, else the stored one, else a new one that is stored.</summary>
        Private Shared Function CurrentDEK() As RsaKey
            SyncLock mLock
                If mPrivateDEK Is Nothing Then
                    mPrivateDEK = OpenStored(StoreDEK)
                    If mPrivateDEK Is Nothing Then
                        mPrivateDEK = NewKey(2048)
                        Store(StoreDEK, mPrivateDEK)
                    End If
                    mPublicDEK = KeyFromBlob(mPrivateDEK.Rsa.ExportCspBlob(False))
                End If
                Return mPrivateDEK
            End SyncLock
        End Function

        ''' <summary>
        ''' Sets the property's serial number the keys are wrapped with and, when bLoad, loads the
        ''' stored KEK and DEK.
        ''' </summary>
        Public Shared Sub Init(ByVal s1 As String, ByVal s2 As String, ByVal s3 As String, ByVal sSerialNum As String, ByVal bLoad As Boolean, ByVal s6 As String)
            mSerial = Trim(sSerialNum & "")
            If bLoad Then
                Dim oKEK As RsaKey = OpenStored(StoreKEK)
                If oKEK IsNot Nothing Then mPrivateKEK = oKEK
                mPrivateDEK = Nothing
                CurrentDEK()
            End If
        End Sub

        ''' <summary>Keeps the DEK in force as the old DEK, so data encrypted with it can still be read.</summary>
        Public Shared Sub CopyOldDEK()
            Store(StoreOldDEK, CurrentDEK())
        End Sub

        Public Shared Sub NewKEK(ByVal iBits As Integer)
            mPrivateKEK = NewKey(iBits)
        End Sub

        ''' <summary>Makes a new DEK; it is in force from now on and stored with SaveKEKtoKeyStore.</summary>
        Public Shared Sub NewDEK(ByVal iBits As Integer)
            SyncLock mLock
                mPrivateDEK = NewKey(iBits)
                mPublicDEK = KeyFromBlob(mPrivateDEK.Rsa.ExportCspBlob(False))
            End SyncLock
        End Sub

        ''' <summary>Loads the KEK from its wrapped form (EncryptKey of the Base64 key).</summary>
        Public Shared Sub LoadKEK(ByVal sWrappedKEK As String)
            mPrivateKEK = KeyFromBlob(Convert.FromBase64String(DecryptKey(sWrappedKEK)))
        End Sub

        ''' <summary>Stores the KEK and the DEK in force in this machine's key store.</summary>
        Public Shared Sub SaveKEKtoKeyStore()
            If mPrivateKEK IsNot Nothing Then Store(StoreKEK, mPrivateKEK)
            Store(StoreDEK, CurrentDEK())
        End Sub

        ''' <summary>Removes the KEK, the DEK and the old DEK from this machine's key store.</summary>
        Public Shared Sub DeleteKeyStore()
            Remove(StoreKEK)
            Remove(StoreDEK)
            Remove(StoreOldDEK)
            SyncLock mLock
                mPrivateKEK = Nothing
                mPrivateDEK = Nothing
                mPublicDEK = Nothing
            End SyncLock
        End Sub
#End Region

#Region " Key files on removable media "
        Private Const KeyFileName As String = "IT_VM_KEY.DAT"

        ''' <summary>Writes IT_VM_KEY.DAT in sDrive: the wrapped DEK and, when bWithKEK, the wrapped KEK.</summary>
        Public Shared Sub ExportKeys(ByVal sDrive As String, ByVal sDEK As String, ByVal sKEK As String, ByVal bWithKEK As Boolean)
            Dim lines As New List(Of String) From {"DEK=" & sDEK}
            If bWithKEK Then lines.Add("KEK=" & sKEK)
            File.WriteAllLines(Path.Combine(sDrive, KeyFileName), lines.ToArray())
        End Sub

        Private Shared Function ReadKeyFile(ByVal sDrive As String, ByVal sName As String) As String
            For Each sLine As String In File.ReadAllLines(Path.Combine(sDrive, KeyFileName))
                If sLine.StartsWith(sName & "=") Then Return sLine.Substring(sName.Length + 1)
            Next
            Return ""
        End Function

        Public Shared Function ImportePrivateDEKOnly(ByVal sDrive As String) As String
            Return ReadKeyFile(sDrive, "DEK")
        End Function

        Public Shared Function ImportePrivateKEKOnly(ByVal sDrive As String) As String
            Return ReadKeyFile(sDrive, "KEK")
        End Function

        ''' <summary>Looks for the key file sFileName at the root of each ready drive; sKeyStore gets that root.</summary>
        Public Shared Function FindKey(ByRef sKeyStore As String, ByVal sFileName As String) As Boolean
            For Each oDrive As DriveInfo In DriveInfo.GetDrives()
                If oDrive.IsReady AndAlso File.Exists(Path.Combine(oDrive.RootDirectory.FullName, sFileName)) Then
                    sKeyStore = oDrive.RootDirectory.FullName
                    Return True
                End If
            Next
            Return False
        End Function
#End Region

#Region " Encryption "
        ''' <summary>The AES key that wraps keys and settings, from the property's serial number.</summary>
        Private Shared Function SerialKey() As Byte()
            If mSerial Is Nothing Then
                Dim dt As DataTable = SQLServer.ExecSQLReturnDT("SELECT [SerialNum] FROM SystemParam", "SystemParam")
                mSerial = If(dt.Rows.Count > 0, Trim(dt.Rows(0)("SerialNum") & ""), "")
            End If
            Using kdf As New Rfc2898DeriveBytes(mSerial, Salt, 10000)
                Return kdf.GetBytes(32)
            End Using
        End Function

        Private Shared Function AesEncrypt(ByVal key() As Byte, ByVal data() As Byte) As Byte()
            Using aes As Aes = Aes.Create()
                aes.Key = key
                aes.GenerateIV()
                Using ms As New MemoryStream
                    ms.Write(aes.IV, 0, aes.IV.Length)
                    Using cs As New CryptoStream(ms, aes.CreateEncryptor(), CryptoStreamMode.Write)
                        cs.Write(data, 0, data.Length)
                    End Using
                    Return ms.ToArray()
                End Using
            End Using
        End Function

        Private Shared Function AesDecrypt(ByVal key() As Byte, ByVal data() As Byte) As Byte()
            Using aes As Aes = Aes.Create()
                aes.Key = key
                Dim iv(15) As Byte
                Array.Copy(data, iv, 16)
                aes.IV = iv
                Using dec As ICryptoTransform = aes.CreateDecryptor()
                    Return dec.TransformFinalBlock(data, 16, data.Length - 16)
                End Using
            End Using
        End Function

        ''' <summary>AES under a fresh key, the key wrapped with the RSA public half: [len][wrapped key][iv+data].</summary>
        Private Shared Function RsaEncrypt(ByVal oKey As RsaKey, ByVal sText As String) As String
            If String.IsNullOrEmpty(sText) Then Return ""
            Dim aesKey(31) As Byte
            Using rng As RandomNumberGenerator = RandomNumberGenerator.Create()
                rng.GetBytes(aesKey)
            End Using
            Dim wrapped() As Byte = oKey.Rsa.Encrypt(aesKey, True)
            Dim body() As Byte = AesEncrypt(aesKey, Encoding.UTF8.GetBytes(sText))
            Using ms As New MemoryStream
                ms.Write(BitConverter.GetBytes(wrapped.Length), 0, 4)
                ms.Write(wrapped, 0, wrapped.Length)
                ms.Write(body, 0, body.Length)
                Return Convert.ToBase64String(ms.ToArray())
            End Using
        End Function

        Private Shared Function RsaDecrypt(ByVal oKey As RsaKey, ByVal sCipher As String) As String
            If String.IsNullOrEmpty(sCipher) Then Return ""
            Dim all() As Byte = Convert.FromBase64String(sCipher)
            Dim iLen As Integer = BitConverter.ToInt32(all, 0)
            Dim wrapped(iLen - 1) As Byte
            Array.Copy(all, 4, wrapped, 0, iLen)
            Dim body(all.Length - 5 - iLen) As Byte
            Array.Copy(all, 4 + iLen, body, 0, body.Length)
            Dim aesKey() As Byte = oKey.Rsa.Decrypt(wrapped, True)
            Return Encoding.UTF8.GetString(AesDecrypt(aesKey, body))
        End Function

        ''' <summary>Encrypts a value (card number, licence) with the DEK in force; "" stays "".</summary>
        Public Shared Function EncryptData(ByVal sData As String) As String
            Return RsaEncrypt(CurrentDEK(), sData)
        End Function

        ''' <summary>Decrypts a value that EncryptData made; "" stays "".</summary>
        Public Shared Function DecryptData(ByVal sData As String) As String
            Return RsaDecrypt(CurrentDEK(), sData)
        End Function

        ''' <summary>Decrypts a value made with the DEK before the last rotation (the DEK in force when there was none).</summary>
        Public Shared Function DecryptOldData(ByVal sData As String) As String
            Dim oOld As RsaKey = OpenStored(StoreOldDEK)
            Return RsaDecrypt(If(oOld, CurrentDEK()), sData)
        End Function

        ''' <summary>Wraps a DEK (Base64) with the KEK's public half.</summary>
        Public Shared Function EncryptDEK(ByVal sDEK As String) As String
            If mPrivateKEK Is Nothing Then Throw New CryptographicException("No key-encryption key is loaded.")
            Return RsaEncrypt(mPrivateKEK, sDEK)
        End Function

        ''' <summary>Wraps a key or marker with the property's serial-number key.</summary>
        Public Shared Function EncryptKey(ByVal sKey As String) As String
            If String.IsNullOrEmpty(sKey) Then Return ""
            Return Convert.ToBase64String(AesEncrypt(SerialKey(), Encoding.UTF8.GetBytes(sKey)))
        End Function

        Public Shared Function DecryptKey(ByVal sKey As String) As String
            If String.IsNullOrEmpty(sKey) Then Return ""
            Return Encoding.UTF8.GetString(AesDecrypt(SerialKey(), Convert.FromBase64String(sKey)))
        End Function

        ''' <summary>Encrypts a stored setting (interface keys, certificate password).</summary>
        Public Shared Function EncryptString(ByVal sText As String) As String
            Return EncryptKey(sText)
        End Function

        Public Shared Function DecryptString(ByVal sText As String) As String
            Return DecryptKey(sText)
        End Function

        ''' <summary>The one-way form a password is stored and compared in (SHA-256, Base64).</summary>
        Public Shared Function EncryptPassword(ByVal sPassword As String) As String
            Using sha As SHA256 = SHA256.Create()
                Return Convert.ToBase64String(sha.ComputeHash(Encoding.UTF8.GetBytes(sPassword & "")))
            End Using
        End Function

        ''' <summary>The one-way form of passwords stored before EncryptPassword (SHA-1, Base64).</summary>
        Public Shared Function EncryptPassword_Old(ByVal sPassword As String) As String
            Using sha As SHA1 = SHA1.Create()
                Return Convert.ToBase64String(sha.ComputeHash(Encoding.UTF8.GetBytes(sPassword & "")))
            End Using
        End Function
#End Region
    End Class

End Module
