' Stand-in (stubs/): the config-file crypto module that the card plug-in library calls, written
' from its calls. AES-256-CBC with a random IV; a SHA-256 digest of the plain data is encrypted
' with it, so a wrong key or damaged data is refused instead of giving garbage.
'
' Encrypted data:   [1][IV 16][AES(key, SHA-256(data) + data)]
' With an appended key (Append_EncryptionKey_AES_CBC): the data key is itself encrypted with a
' second key and put behind the data:
'                   [2][IV 16][AES(dataKey, ...)][IV 16][AES(key, SHA-256(dataKey) + dataKey)]
' Decrypt_AES_CBC reads both forms with the key it is given (for the second, the outer key).

Imports System.IO
Imports System.Security.Cryptography

''' <summary>
''' Encrypts and decrypts byte data; results are fetched with EncryptDataGet/DecryptDataGet after
''' a call that returned WELTAREL_CRYPT_OK.
''' </summary>
Public Class KMLoadableModuleCrypter
    Private Const FORMAT_DATA As Byte = 1
    Private Const FORMAT_DATA_WITH_KEY As Byte = 2
    Private Const KEY_SIZE As Integer = 32
    Private Const IV_SIZE As Integer = 16
    Private Const DIGEST_SIZE As Integer = 32
    ' IV + the key and its digest (64 bytes) padded to the next block.
    Private Const KEY_BLOCK_SIZE As Integer = IV_SIZE + 80

    Private Const CRYPT_ERR_PARAMETER As UInteger = 1UI
    Private Const CRYPT_ERR_DATA As UInteger = 2UI
    Private Const CRYPT_ERR_BUFFER As UInteger = 3UI

    Private m_EncryptData As Byte() = New Byte() {}
    Private m_DecryptData As Byte() = New Byte() {}
    Private m_ErrorCode As UInteger = 0UI

    ''' <summary>Size of the result of the last encryption.</summary>
    Public ReadOnly Property EncryptDataSize() As Integer
        Get
            Return m_EncryptData.Length
        End Get
    End Property

    ''' <summary>Size of the result of the last decryption.</summary>
    Public ReadOnly Property DecryptDataSize() As Integer
        Get
            Return m_DecryptData.Length
        End Get
    End Property

    ''' <summary>Result code of the last call that failed.</summary>
    Public Function ErrorCodeGet() As UInteger
        Return m_ErrorCode
    End Function

    ''' <summary>Encrypts data with a 32-byte key.</summary>
    Public Function Encrypt_AES_CBC(ByVal data As Byte(), ByVal key As Byte()) As UInteger
        If data Is Nothing OrElse Not IsKey(key) Then Return Fail(CRYPT_ERR_PARAMETER)
        Dim body As Byte() = Seal(data, key)
        m_EncryptData = New Byte(body.Length) {}
        m_EncryptData(0) = FORMAT_DATA
        Buffer.BlockCopy(body, 0, m_EncryptData, 1, body.Length)
        Return 0UI
    End Function

    ''' <summary>
    ''' Puts dataKey, the key that encryptedData was encrypted with, behind encryptedData,
    ''' encrypted with key; the result is read back with key alone.
    ''' </summary>
    Public Function Append_EncryptionKey_AES_CBC(ByVal encryptedData As Byte(), ByVal dataKey As Byte(), ByVal key As Byte()) As UInteger
        If encryptedData Is Nothing OrElse encryptedData.Length < 1 OrElse encryptedData(0) <> FORMAT_DATA _
            OrElse Not IsKey(dataKey) OrElse Not IsKey(key) Then Return Fail(CRYPT_ERR_PARAMETER)
        Dim keyBlock As Byte() = Seal(dataKey, key)
        m_EncryptData = New Byte(encryptedData.Length + keyBlock.Length - 1) {}
        Buffer.BlockCopy(encryptedData, 0, m_EncryptData, 0, encryptedData.Length)
        Buffer.BlockCopy(keyBlock, 0, m_EncryptData, encryptedData.Length, keyBlock.Length)
        m_EncryptData(0) = FORMAT_DATA_WITH_KEY
        Return 0UI
    End Function

    ''' <summary>Decrypts data made by Encrypt_AES_CBC or Append_EncryptionKey_AES_CBC.</summary>
    Public Function Decrypt_AES_CBC(ByVal data As Byte(), ByVal key As Byte()) As UInteger
        If data Is Nothing OrElse data.Length < 1 OrElse Not IsKey(key) Then Return Fail(CRYPT_ERR_PARAMETER)
        Dim bodyKey As Byte() = key
        Dim bodyLength As Integer = data.Length - 1
        Select Case data(0)
            Case FORMAT_DATA
            Case FORMAT_DATA_WITH_KEY
                bodyLength -= KEY_BLOCK_SIZE
                If bodyLength < 0 Then Return Fail(CRYPT_ERR_DATA)
                bodyKey = Open(data, 1 + bodyLength, KEY_BLOCK_SIZE, key)
                If bodyKey Is Nothing OrElse Not IsKey(bodyKey) Then Return Fail(CRYPT_ERR_DATA)
            Case Else
                Return Fail(CRYPT_ERR_DATA)
        End Select
        Dim plain As Byte() = Open(data, 1, bodyLength, bodyKey)
        If plain Is Nothing Then Return Fail(CRYPT_ERR_DATA)
        m_DecryptData = plain
        Return 0UI
    End Function

    ''' <summary>Copies the last encryption's result into buffer, which must be large enough.</summary>
    Public Function EncryptDataGet(ByVal buffer As Byte()) As UInteger
        Return CopyTo(m_EncryptData, buffer)
    End Function

    ''' <summary>Copies the last decryption's result into buffer, which must be large enough.</summary>
    Public Function DecryptDataGet(ByVal buffer As Byte()) As UInteger
        Return CopyTo(m_DecryptData, buffer)
    End Function

    Private Function CopyTo(ByVal source As Byte(), ByVal buffer As Byte()) As UInteger
        If buffer Is Nothing OrElse buffer.Length < source.Length Then Return Fail(CRYPT_ERR_BUFFER)
        System.Buffer.BlockCopy(source, 0, buffer, 0, source.Length)
        Return 0UI
    End Function

    Private Function Fail(ByVal code As UInteger) As UInteger
        m_ErrorCode = code
        Return code
    End Function

    Private Shared Function IsKey(ByVal key As Byte()) As Boolean
        Return key IsNot Nothing AndAlso key.Length = KEY_SIZE
    End Function

    ''' <summary>IV followed by AES-CBC of the digest and the data.</summary>
    Private Shared Function Seal(ByVal data As Byte(), ByVal key As Byte()) As Byte()
        Using aes As New AesManaged(), sha As SHA256 = SHA256.Create(), output As New MemoryStream()
            aes.Key = key
            aes.GenerateIV()
            output.Write(aes.IV, 0, IV_SIZE)
            Using cs As New CryptoStream(output, aes.CreateEncryptor(), CryptoStreamMode.Write)
                cs.Write(sha.ComputeHash(data), 0, DIGEST_SIZE)
                cs.Write(data, 0, data.Length)
            End Using
            Return output.ToArray()
        End Using
    End Function

    ''' <summary>The data sealed at data(offset..offset+count), or Nothing when the key or data is wrong.</summary>
    Private Shared Function Open(ByVal data As Byte(), ByVal offset As Integer, ByVal count As Integer, ByVal key As Byte()) As Byte()
        If count < IV_SIZE + DIGEST_SIZE + 16 OrElse (count - IV_SIZE) Mod 16 <> 0 Then Return Nothing
        Dim iv As Byte() = New Byte(IV_SIZE - 1) {}
        Buffer.BlockCopy(data, offset, iv, 0, IV_SIZE)
        Dim sealed As Byte()
        Try
            Using aes As New AesManaged(), decryptor As ICryptoTransform = aes.CreateDecryptor(key, iv)
                sealed = decryptor.TransformFinalBlock(data, offset + IV_SIZE, count - IV_SIZE)
            End Using
        Catch ex As CryptographicException
            Return Nothing
        End Try
        If sealed.Length < DIGEST_SIZE Then Return Nothing
        Dim plain As Byte() = New Byte(sealed.Length - DIGEST_SIZE - 1) {}
        Buffer.BlockCopy(sealed, DIGEST_SIZE, plain, 0, plain.Length)
        Using sha As SHA256 = SHA256.Create()
            Dim digest As Byte() = sha.ComputeHash(plain)
            For i As Integer = 0 To DIGEST_SIZE - 1
                If digest(i) <> sealed(i) Then Return Nothing
            Next
        End Using
        Return plain
    End Function
End Class
