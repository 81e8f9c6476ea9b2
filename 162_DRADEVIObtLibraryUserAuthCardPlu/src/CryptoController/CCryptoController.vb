' Encrypts and decrypts configuration blobs through KMLoadableModuleCrypter's AES-CBC calls,
' deriving keys from passwords in two ways: an SHA-256 digest of the UTF-8 password, or the raw
' UTF-8 bytes zero-padded to 32. Each public method follows the same pattern: call the library,
' compare the status with WELTAREL_CRYPT_OK, size the output array from the reported data size,
' then fetch the data. Any failure returns False instead of throwing. The MFP path wraps data
' under a fresh random key and then appends that key protected by the password hash. The
' user-config decrypt path can also rewrite one old FeliCa private record format in the decrypted
' bytes.
Imports System
Imports System.IO
Imports System.Text
Imports System.Security.Cryptography

Namespace CryptoController
    ''' <summary>
    ''' This lib is used for cryption function in order to protect config data.
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCryptoController

        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub


        ''' <summary>
        ''' This method is used to decrypt and read the mfp plugin configure file.
        ''' </summary>
        ''' <param name="data"></param>
        ''' <param name="_Password"></param>
        ''' <param name="decryptodata"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Function DecryptoAndCheckMfpConfigFile(ByVal data As Byte(), ByVal _Password As String, ByRef decryptodata As Byte()) As Boolean

            ' Every failure, whether a bad status from the library or an exception, ends in a
            ' False return; decryptodata may already have been resized when that happens.
            Try

                ' A fresh crypter and constants object per call, so no state is shared between
                ' calls.
                Dim constants As New KMLoadableModuleCrypterLibrary.WELTARELConstant()

                Dim cryptoCon As New KMLoadableModuleCrypterLibrary.KMLoadableModuleCrypter()

                'Get hash value from password 
                Dim hashvalue As Byte() = getHashValue(_Password)

                'Descrypt Config file with password hash value.
                Dim retval As UInteger = cryptoCon.Decrypt_AES_CBC(data, hashvalue)

                ' On failure the library's error code is read, but only False reaches the caller.
                If retval <> constants.WELTAREL_CRYPT_OK Then

                    retval = cryptoCon.ErrorCodeGet()
                    Return False

                End If

                ' The output is sized from the library's reported plaintext length, so decryption
                ' must succeed before this line.
                ReDim decryptodata(CInt(cryptoCon.DecryptDataSize - 1))

                ' Fetches the plaintext into the array sized above; a non-OK status here also ends
                ' in False.
                retval = cryptoCon.DecryptDataGet(decryptodata)

                If retval <> constants.WELTAREL_CRYPT_OK Then

                    retval = cryptoCon.ErrorCodeGet()
                    Return False

                End If

                ' Unlike the user-config path, no old-format conversion is applied to MFP config
                ' data.
                Return True


            Catch e As Exception

                ' Any exception from the library, the key derivation or the array sizing is turned
                ' into False here.
                Return False

            End Try

        End Function

        ''' <summary>
        ''' This method is used to decryption and check if decryption result is correct.
        ''' </summary>
        ''' <param name="original"></param>
        ''' <param name="_Password"></param>
        ''' <param name="decryptodata"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Function DecryptoAndCheckUserConfigFile(ByVal original As Byte(), ByVal _Password As String, ByRef decryptodata As Byte()) As Boolean

            ' The key here is the raw password bytes padded to 32, not a hash; a password longer
            ' than 32 UTF-8 bytes makes getUserKey throw, which ends in False.
            Try
                Dim constants As New KMLoadableModuleCrypterLibrary.WELTARELConstant()
                Dim cryptoCon As New KMLoadableModuleCrypterLibrary.KMLoadableModuleCrypter()

                Dim retval As UInteger


                'Set Key value with user password.
                Dim userkey As Byte() = getUserKey(_Password)

                'Decrypt Config file with user key.

                retval = cryptoCon.Decrypt_AES_CBC(original, userkey)

                If retval <> constants.WELTAREL_CRYPT_OK Then

                    retval = cryptoCon.ErrorCodeGet()
                    Return False

                End If

                ' The array is sized from the decrypted length reported by the library before the
                ' data is fetched into it.
                ReDim decryptodata(CInt(cryptoCon.DecryptDataSize - 1))

                retval = cryptoCon.DecryptDataGet(decryptodata)

                If retval <> constants.WELTAREL_CRYPT_OK Then

                    retval = cryptoCon.ErrorCodeGet()
                    Return False

                End If

                'remove old Felica Private cryption function.

                ConvertFeliCaPrivateOldFormat(decryptodata)

                ' Reached only after ConvertFeliCaPrivateOldFormat has run on the decrypted bytes,
                ' which may have replaced them with a shorter array; an exception during that
                ' conversion is caught below and gives False.
                Return True

            Catch e As Exception

                Return False

            End Try


        End Function

        ''' <summary>
        ''' This method is used to decryption and check if decryption result is correct.
        ''' </summary>
        ''' <param name="original"></param>
        ''' <param name="_Password"></param>
        ''' <param name="decryptodata"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Function DecryptCheckAndGetUserConfigFile(ByVal original As Byte(), ByVal _Password As String, ByRef decryptodata As Byte()) As Boolean

            ' Same decryption as DecryptoAndCheckUserConfigFile with the same padded-password key,
            ' but the decrypted bytes are returned exactly as the library produced them, with no
            ' old-format conversion.
            Try
                Dim constants As New KMLoadableModuleCrypterLibrary.WELTARELConstant()
                Dim cryptoCon As New KMLoadableModuleCrypterLibrary.KMLoadableModuleCrypter()

                Dim retval As UInteger


                'Set Key value with user password.
                Dim userkey As Byte() = getUserKey(_Password)

                'Decrypt Config file with user key.

                retval = cryptoCon.Decrypt_AES_CBC(original, userkey)

                If retval <> constants.WELTAREL_CRYPT_OK Then

                    retval = cryptoCon.ErrorCodeGet()
                    Return False

                End If

                ReDim decryptodata(CInt(cryptoCon.DecryptDataSize - 1))

                retval = cryptoCon.DecryptDataGet(decryptodata)

                If retval <> constants.WELTAREL_CRYPT_OK Then

                    retval = cryptoCon.ErrorCodeGet()
                    Return False

                End If

                ' decryptodata holds exactly DecryptDataSize bytes here.
                Return True

            Catch e As Exception

                Return False

            End Try


        End Function


        ''' <summary>
        ''' This is to remove old Felica private config data, These stuff need to take away when old lib is not supported.
        ''' </summary>
        ''' <param name="bConfig"></param>
        ''' <remarks></remarks>
        Private Shared Sub ConvertFeliCaPrivateOldFormat(ByRef bConfig As Byte())
            ' Set only when a record with format code &H34 is met; until then the output stream is
            ' a verbatim copy and is thrown away.
            Dim isConfigfileConvert As Boolean = False

            Dim cardcount As Integer = 0
            Dim ConfigMemory As MemoryStream = Nothing
            Dim siteCount As Integer = 0
            Dim cardDataLen As Integer
            Dim index As Integer
            Dim wTemp As Byte
            Dim wTemp2 As Byte
            Dim cardDataLen2 As Integer
            Dim i As Integer
            Dim groupIndex As Integer
            Dim areaIndex As Integer
            Dim groupCount As Integer
            Dim SystemCodeCount As Byte
            Dim wHitchakaFlg As Byte
            Dim wSystemcodeCount As Integer
            ' Walks the decrypted config while building DestStream; for all records before the
            ' first &H34 one, the exact same bytes are copied across.
            ConfigMemory = New MemoryStream(bConfig)
            Dim DestStream As New MemoryStream()

            '----NodeName Length
            CopyBinary(ConfigMemory, DestStream, 19)
            '----CardSiteFlag
            wTemp = ReadAndWriteByte(ConfigMemory, DestStream)

            ' The header byte gives the total header length: 19 copied, then the length byte, then
            ' wTemp - 20 more. For example, a value of 40 copies 19 + 1 + 20 = 40 bytes. A value
            ' below 20 makes the count negative, which throws and makes the caller return False.
            CopyBinary(ConfigMemory, DestStream, wTemp - 20)

            '--------------------------------------------
            '1.9	Time stamp
            CopyBinary(ConfigMemory, DestStream, 8)

            '9. ”Site Number”
            cardcount = CInt(ReadAndWriteByte(ConfigMemory, DestStream))

            '8. “Service Code”
            CopyBinary(ConfigMemory, DestStream, 3)

            ' The record count is the one byte read after the time stamp, so at most 255 records
            ' are walked.
            For index = 0 To cardcount - 1

                ' Saved so that a record which is only measured, not rewritten, can be re-read
                ' from its start and copied whole afterwards.
                Dim recordStart As Long = ConfigMemory.Position

                '7. “Format code”
                wTemp = ReadByte(ConfigMemory)

                ' The code byte is read without copying; the branches below only advance the
                ' reader to the end of the record, except for &H34, which rewrites it. Any other
                ' code consumes just this one byte.
                Select Case wTemp
                    Case &H10, &H32, &H33

                        'case systemcode=0x0010 ヒッチャカードの独自設定(defaultで登録)
                        '	6.  システムコード 2byte							
                        '		規定値: hitchaka=0x8ff7
                        '	7.  ＩＤｍ							8.  開始ブロック番号 4byte	セパレータ	9.  終了ブロック番号 4byte	
                        '		各データをヘキサへ変換								0x00	       0-0x0f	        0-0x0f	
                        SkipBinary(ConfigMemory, 15)
                    ' A fixed 64-byte record: code byte plus 63.
                    Case &H11, &H72
                        SkipBinary(ConfigMemory, 63)
                    Case &H31
                        '	FormatCode = 49
                        '--UINT8 m_uiSystemCodeLen  常に２をセットする
                        '--UINT8*  m_puiSystemCode m_uiSystemCodeLenで指定されたサイズ
                        '--  UINT8 m_uiServiceCodeLen  常に２をセットする
                        '--  UINT8*  m_puiServiceCode  m_uiServiceCodeLenで指定されたサイズ
                        '	6.  システムコード 2byte							7.  サービスコード 2byte							
                        '		16進数文字列⇒数値(hexToDecimal)で変換し、バイナリーへ格納 ※ヒッチャカードの場合、該当領域には"FF"固定		16進数文字列⇒数値(hexToDecimal)で変換し、バイナリーへ格納 ※ヒッチャカードの場合、該当領域には"FFFF"固定		
                        wTemp = ReadByte(ConfigMemory)
                        ' The byte after the code picks the record length: 1 gives 1 + 1 + 127 =
                        ' 129 bytes, any other value 1 + 1 + 219 = 221.
                        If (wTemp = 1) Then
                            SkipBinary(ConfigMemory, 127)
                        Else
                            SkipBinary(ConfigMemory, 219)
                        End If

                    Case &H30

                        '	FormatCode = 48
                        '	6.  システムコード指定フラグ				7.  ヒッチャカード指定フラグ			
                        '--  UINT8 m_uiIsHitchaka  0x00:ヒッチャカード無効、0x01:ヒッチャカード
                        wHitchakaFlg = ReadByte(ConfigMemory)

                        '--  UINT8 m_uiSystemCodeNum  常に０（初見：０、２は指定されない）
                        SkipBinary(ConfigMemory, 1)

                        ' A zero here means no system-code list, so the record ends after three
                        ' bytes past the code.
                        wTemp2 = ReadByte(ConfigMemory)     '0: システムコード指定なし
                        If (wTemp2 <> 0) Then
                            '--  UINT8 m_uiSystemCodeCount  0xFF以下
                            '8.  システムコード数

                            SkipBinary(ConfigMemory, 2)
                            '	9.  システムコード
                            SystemCodeCount = ReadByte(ConfigMemory)

                            ' A count of 0 gives -1, so the loop below runs zero times.
                            wSystemcodeCount = SystemCodeCount - 1

                            For i = 0 To wSystemcodeCount
                                SkipBinary(ConfigMemory, 1)
                                wTemp = ReadByte(ConfigMemory)
                                ' Each system code entry skips 40 or 56 bytes per service code
                                ' plus 2, depending on the flag; for example, flag 1 with 3
                                ' service codes skips 40*3 + 2 = 122 bytes.
                                If (wHitchakaFlg = &H1) Then
                                    '--  UINT16 m_uiServiceCodeList システムコードに対応したサービスコードを2byteずつ指定
                                    '10.  サービスコード
                                    SkipBinary(ConfigMemory, 40 * wTemp + 2)
                                Else
                                    '--  UINT16 m_uiServiceCodeList システムコードに対応したサービスコードを2byteずつ指定
                                    '10.  サービスコード
                                    SkipBinary(ConfigMemory, 56 * wTemp + 2)
                                End If
                            Next
                            '--  UINT8 m_uiIDm  0x00:IDm指定なし、0x01IDm
                            '11.  IDｍ指定フラグ
                            SkipBinary(ConfigMemory, 1)


                        End If
                    Case &H34
                        '	Format code			0x34 (52)
                        isConfigfileConvert = True  'maybe no convert stuff here,just protection stuff.
                        ' The code byte was read without copying, so it is written by hand to keep
                        ' the rewritten record complete.
                        Call WriteByte(DestStream, wTemp)
                        wHitchakaFlg = ReadAndWriteByte(ConfigMemory, DestStream)

                        CopyBinary(ConfigMemory, DestStream, 1)
                        wTemp2 = ReadAndWriteByte(ConfigMemory, DestStream)
                        ' A group count of 0 gives -1, and no groups are processed.
                        groupCount = wTemp2 - 1

                        For i = 0 To groupCount
                            '--  UINT8 m_uiGroupNameLen  0xFF以下
                            '9.  Group名
                            CopyBinary(ConfigMemory, DestStream, 2)
                            CopyBinary(ConfigMemory, DestStream, 1)
                            wTemp = ReadAndWriteByte(ConfigMemory, DestStream)

                            cardDataLen = wTemp - 1
                            ' For each entry, the first 40 bytes are kept; when the flag is not 1,
                            ' the following 16 bytes are dropped, so a 56-byte entry becomes 40.
                            ' For example, three entries shrink from 168 to 120 bytes.
                            For siteCount = 0 To cardDataLen

                                CopyBinary(ConfigMemory, DestStream, 40)
                                If (wHitchakaFlg <> &H1) Then

                                    SkipBinary(ConfigMemory, 16)
                                End If
                            Next
                            CopyBinary(ConfigMemory, DestStream, 2)
                            CopyBinary(ConfigMemory, DestStream, 1)

                            '--  UINT8 m_uiGroupNum  0xFF以下
                            wSystemcodeCount = ReadAndWriteByte(ConfigMemory, DestStream)
                            ' The group-number list and the IDm flag byte that follows it are only
                            ' present when this count is non-zero.
                            If (wSystemcodeCount <> 0) Then
                                '--  UINT16 m_uiGroupNumList  m_uiGroupNumListLen 数の分下記を追加する
                                CopyBinary(ConfigMemory, DestStream, 2)
                                wTemp2 = ReadAndWriteByte(ConfigMemory, DestStream)

                                cardDataLen2 = wTemp2 - 1
                                For groupIndex = 0 To cardDataLen2
                                    CopyBinary(ConfigMemory, DestStream, 1)
                                    wTemp = ReadAndWriteByte(ConfigMemory, DestStream)
                                    ' Nested entries follow the same 40-kept, 16-dropped rule as
                                    ' the top-level entries.
                                    For areaIndex = 0 To wTemp - 1
                                        CopyBinary(ConfigMemory, DestStream, 40)
                                        If (wHitchakaFlg <> &H1) Then
                                            SkipBinary(ConfigMemory, 16)
                                        End If
                                    Next
                                    CopyBinary(ConfigMemory, DestStream, 2)


                                Next
                                '--  UINT8 m_uiIDm  0x00:IDm指定なし、0x01IDm
                                '11.  IDｍ指定フラグ
                                CopyBinary(ConfigMemory, DestStream, 1)
                            End If
                        Next

                End Select


                ' Only the first &H34 record is rewritten; everything after it is copied unchanged
                ' below without being parsed.
                If isConfigfileConvert Then
                    Exit For
                Else
                    ' Rewinds to the record start and copies the whole measured record, so records
                    ' before the first &H34 pass through byte for byte.
                    Dim recordEnd As Long = ConfigMemory.Position
                    ConfigMemory.Seek(recordStart, SeekOrigin.Begin)
                    CopyBinary(ConfigMemory, DestStream, CInt(recordEnd - recordStart))
                End If
            Next

            ' When no &H34 record exists, bConfig is left as it was and the rebuilt stream is
            ' discarded.
            If isConfigfileConvert Then
                CopyBinary(ConfigMemory, DestStream, CInt(ConfigMemory.Length - ConfigMemory.Position))
                ' The caller's array is replaced by one sized to the rebuilt data, which is
                ' shorter when entries were dropped.
                System.Array.Resize(bConfig, Convert.ToInt32(DestStream.Length))
                DestStream.Seek(0, SeekOrigin.Begin)
                DestStream.Read(bConfig, 0, Convert.ToInt32(DestStream.Length))
            End If

        End Sub

        ''' <summary>
        ''' This method is used to copy original security data to dest security stream.
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <param name="len"></param>
        ''' <remarks></remarks>
        Private Shared Sub CopyBinary(ByRef source As MemoryStream, ByRef dest As MemoryStream, len As Integer)
            ' The array has len + 1 elements, and exactly len bytes are written; if fewer than len
            ' bytes remain in the source, the missing ones are written as zeros.
            Dim b(len) As Byte
            source.Read(b, 0, len)
            dest.Write(b, 0, len)
        End Sub

        ''' <summary>
        ''' This method is just seek original security stream.
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="len"></param>
        ''' <remarks></remarks>
        Private Shared Sub SkipBinary(ByRef source As MemoryStream, len As Integer)
            ' A MemoryStream allows seeking past its end, so an overlong skip only shows up when
            ' the next byte read fails.
            source.Seek(len, SeekOrigin.Current)
        End Sub

        ''' <summary>
        ''' This method is used to read one byte from original stream and write into dest stream.
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function ReadAndWriteByte(ByRef source As MemoryStream, ByRef dest As MemoryStream) As Byte
            ' ReadByte returns -1 at end of stream, and Convert.ToByte(-1) throws, so a truncated
            ' config raises an exception rather than yielding a made-up byte.
            Dim data As Byte = Convert.ToByte(source.ReadByte())
            dest.WriteByte(data)
            Return data
        End Function

        ''' <summary>
        ''' This method is just used to read one byte from original stream.
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function ReadByte(ByRef source As MemoryStream) As Byte
            ' The same end-of-stream rule: -1 becomes an exception, not a byte.
            Return Convert.ToByte(source.ReadByte())
        End Function

        ''' <summary>
        ''' This method is used to write one byte to original stream.
        ''' </summary>
        ''' <param name="dest"></param>
        ''' <param name="data"></param>
        ''' <remarks></remarks>
        Private Shared Sub WriteByte(ByRef dest As MemoryStream, data As Byte)
            ' Used only where a byte was read without copying and must still reach the output.
            dest.WriteByte(data)
        End Sub


        '---------------------------------------
        '対象のコンフィグ情報を暗号化したファイルを生成する
        Function CreateMfpEnpryptoConfig(ByVal originalRawConfigdata As Byte(), ByVal mfpPassword As String, ByRef encryptedResultData As Byte()) As Boolean

            ' Two stages: the raw config is encrypted under a random 32-byte key, then the library
            ' appends that key protected with the SHA-256 of the password. The result is meant to
            ' be read back by DecryptoAndCheckMfpConfigFile, which is given only the password.
            Try
                Dim cryptoCon As KMLoadableModuleCrypterLibrary.KMLoadableModuleCrypter
                Dim constants As KMLoadableModuleCrypterLibrary.WELTARELConstant

                Dim hashvalue As Byte() = getHashValue(mfpPassword)

                constants = New KMLoadableModuleCrypterLibrary.WELTARELConstant()
                cryptoCon = New KMLoadableModuleCrypterLibrary.KMLoadableModuleCrypter()

                ' A new random key on each call, so the random key used for the data differs
                ' between calls even with the same password.
                Dim opv As Byte() = getOneTimePassword()

                Dim retval As UInteger = cryptoCon.Encrypt_AES_CBC(originalRawConfigdata, opv)


                If retval = constants.WELTAREL_CRYPT_OK Then

                    ' Sized from the first-stage output; this array is then passed in as the input
                    ' to the second stage.
                    ReDim encryptedResultData(CInt(cryptoCon.EncryptDataSize) - 1)

                    retval = cryptoCon.EncryptDataGet(encryptedResultData)

                    If retval <> constants.WELTAREL_CRYPT_OK Then
                        Return False
                    End If

                Else
                    retval = cryptoCon.ErrorCodeGet()
                    Return False

                End If


                'add encrypt data with password hash value
                retval = cryptoCon.Append_EncryptionKey_AES_CBC(encryptedResultData, opv, hashvalue)

                ' The append step works on the first-stage output, so it runs only after that
                ' output has been fetched successfully.
                If retval = constants.WELTAREL_CRYPT_OK Then

                    ' Reallocated to the new, larger size, so the first-stage bytes are replaced
                    ' by the final combined output.
                    ReDim encryptedResultData(CInt(cryptoCon.EncryptDataSize) - 1)

                    retval = cryptoCon.EncryptDataGet(encryptedResultData)

                    If retval <> constants.WELTAREL_CRYPT_OK Then
                        Return False
                    End If

                Else
                    retval = cryptoCon.ErrorCodeGet()
                    Return False

                End If

                Return True


            Catch ex As Exception

                Return False

            End Try

        End Function

        '-------------------------------------------------------
        Function CreateUserConfigEncryptedFile(ByVal originalRawConfigdata As Byte(), ByVal userPassword As String, ByRef encryptedResultData As Byte()) As Boolean

            ' One stage only: the config is encrypted directly under the SHA-256 digest of the
            ' UTF-8 password, with no random key.
            Try
                Dim cryptoCon As KMLoadableModuleCrypterLibrary.KMLoadableModuleCrypter
                Dim constants As KMLoadableModuleCrypterLibrary.WELTARELConstant

                Dim hashvalue As Byte() = getHashValue(userPassword)

                constants = New KMLoadableModuleCrypterLibrary.WELTARELConstant()
                cryptoCon = New KMLoadableModuleCrypterLibrary.KMLoadableModuleCrypter()

                ' The output array is sized and filled below only when this call reports
                ' WELTAREL_CRYPT_OK.
                Dim retval As UInteger = cryptoCon.Encrypt_AES_CBC(originalRawConfigdata, hashvalue)

                If retval = constants.WELTAREL_CRYPT_OK Then

                    ReDim encryptedResultData(CInt(cryptoCon.EncryptDataSize) - 1)

                    retval = cryptoCon.EncryptDataGet(encryptedResultData)

                    If retval <> constants.WELTAREL_CRYPT_OK Then
                        Return False
                    End If

                Else
                    retval = cryptoCon.ErrorCodeGet()
                    Return False

                End If

                Return True

            Catch ex As Exception

                Return False

            End Try

        End Function

        '---------------------------------------
        Private Shared Function getHashValue(ByVal source As String) As Byte()

            ' UTF-8 bytes of the password are hashed with SHA-256, giving 32 bytes whatever the
            ' password length; for example, "abc" becomes 3 bytes in and 32 bytes out.
            Try
                Dim sourcebytes As Byte() = Encoding.UTF8.GetBytes(source)

                Dim sha As New SHA256Managed()

                Dim resultValue As Byte() = sha.ComputeHash(sourcebytes)

                Return resultValue
            Catch e As Exception

                Return New Byte(31) {}

            End Try


        End Function

        '-------------------------------------------------------
        Private Shared Function getUserKey(ByVal userPassword As String) As Byte()
            ' The raw UTF-8 bytes are copied into a 32-byte buffer and the rest stays zero; for
            ' example, "abc" gives 61 62 63 followed by 29 zero bytes. More than 32 bytes makes
            ' Array.Copy throw, and since there is no Try here, the caller's handler returns
            ' False.
            Dim userkey As Byte() = New Byte(31) {}

            Dim passwordbytes As Byte() = Encoding.UTF8.GetBytes(userPassword)

            System.Array.Copy(passwordbytes, userkey, passwordbytes.Length)

            Return userkey
        End Function

        '---------------------------------------
        Public Shared Function getOneTimePassword() As Byte()
            ' Filled from the system cryptographic random generator; the generator is disposed by
            ' the Using block, while the 32-byte buffer is returned to the caller.
            Dim opv As Byte() = New Byte(31) {}

            Using randomvalue As New RNGCryptoServiceProvider()
                randomvalue.GetBytes(opv)
            End Using

            Return opv

        End Function

    End Class

End Namespace
