' Encrypts the contents of a MemoryStream into a file and decrypts such a file back into a
' MemoryStream, using RijndaelManaged with the IV constant and a caller key. Each method passes
' the key and IV through ResizeKey to the algorithm's lengths before building the encryptor or
' decryptor, so a file decrypts only with the same key bytes it was encrypted with. The string-key
' overloads turn the key into ASCII bytes and call the byte overloads. GetEncryptedStream and
' GetDecryptedStream return open CryptoStreams that the caller must close, while the other methods
' close their file themselves.
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

Namespace Crypto

''' <summary>
''' Crypto を行うクラス
''' </summary>
''' <remarks></remarks>
Public Class CCryptoControl

    ''' <summary>
    ''' IV初期文字列
    ''' </summary>
    ''' <remarks></remarks>
    Public Const IV As String = "ABCDEFGH12345678"

    ''' <summary>
    ''' 文字列(inStream)を暗号化してoutNameのファイルに保存する
    ''' </summary>
    ''' <param name="inStream">入力 Data</param>
    ''' <param name="outName">出力 File</param>
    ''' <param name="sKEY">键值</param>
    ''' <remarks></remarks>
    Public Shared Sub EncryptData(ByRef inStream As MemoryStream, ByVal outName As String, ByVal sKEY As String)
        ' 密钥
        Dim vby As Byte() = Encoding.ASCII.GetBytes(sKEY)

        ' Encrypt File
        CCryptoControl.EncryptData(inStream, outName, vby)
    End Sub


    ''' <summary>
    ''' Data(文字列 )を暗号化してoutNameのファイルに保存する
    ''' </summary>
    ''' <param name="inStream">入力 Data</param>
    ''' <param name="outName">出力 File</param>
    ''' <param name="rijnKey">键值</param>
    ''' <remarks></remarks>
    Public Shared Sub EncryptDataOld(ByRef inStream As MemoryStream, ByVal outName As String, ByVal rijnKey As Byte())

        ' These start as Nothing so the Finally blocks can tell which objects were actually
        ' created before a failure.
        Dim objOut As FileStream = Nothing
        Dim objCStream As CryptoStream = Nothing
        Dim objAlg As SymmetricAlgorithm = Nothing
        ' The IV text has 16 ASCII characters, which gives 16 bytes, the default Rijndael block
        ' length, so the ResizeKey call on it keeps its length.
        Dim ivByte() As Byte = Encoding.ASCII.GetBytes(IV)
        ' File Length
        Dim len As Long = inStream.Length()

        ' Byte 配列を宣言
        Dim vbyData() As Byte = New Byte(CInt(len) - 1) {}

        ' Stream reader
        Try
            '' 加密后文件
            objOut = New FileStream(outName, FileMode.OpenOrCreate, FileAccess.Write)

            ' 寫入目標文件长度为0，覆盖已有的同名文件
            objOut.SetLength(0)

            ' 把文件数据读入到 Byte 配列
            inStream.Read(vbyData, 0, vbyData.Length)
            ' Rijndael 实例化
            objAlg = New RijndaelManaged()

            'check KEY lenght
            ResizeKey(rijnKey, objAlg.Key.Length)
            ' With the default key size the key becomes 32 bytes: a 10-byte key is padded with 22
            ' zero bytes, and a 40-byte key loses its last 8. Only the local copy is resized, not
            ' the caller's array.
            ResizeKey(ivByte, objAlg.IV.Length)

            ' CryptoStreamを生成
            objCStream = New CryptoStream(objOut, objAlg.CreateEncryptor(rijnKey, ivByte), CryptoStreamMode.Write)

            'cryptostreamに書き込む
            objCStream.Write(vbyData, 0, vbyData.Length)

            ' Close Crypto Stream
            objCStream.Close()
            ' Closing the CryptoStream writes the final padded block and also closes the
            ' underlying FileStream, so the file is complete after this line.
            objCStream.Clear()

        Catch ex As Exception
            ''error
            Throw
        Finally
            ' The plaintext buffer is zeroed even when encryption fails, so the data does not stay
            ' in this array.
            Try '' byte配列cryncryptoに内容を消す
                Array.Clear(vbyData, 0, vbyData.Length)
            Catch ex As Exception

            Finally
                vbyData = Nothing
            End Try

            ' Each cleanup step has its own Try, so a failure in one does not skip the others.
            Try
                If (Not (objAlg) Is Nothing) Then
                    objAlg.Clear()
                End If
            Catch ex As Exception

            Finally
                objAlg = Nothing
            End Try

            ' On success the stream is already closed, and a second Close on it has no effect.
            Try
                If (Not (objCStream) Is Nothing) Then
                    objCStream.Close()
                End If
            Catch ex As Exception

            Finally
                objCStream = Nothing
            End Try

            Try
                If (Not (objOut) Is Nothing) Then
                    objOut.Close()
                End If
            Catch ex As Exception

            Finally
                objOut = Nothing
            End Try

        End Try
    End Sub


    ''' <summary>
    ''' 文字列 (inStream)を暗号化してoutNameのファイルに保存する
    ''' </summary>
    ''' <param name="inStream">入力 Data</param>
    ''' <param name="outName">出力 File</param>
    ''' <param name="rijnKey">键值</param>
    ''' <remarks></remarks>
    Public Shared Sub EncryptData(ByRef inStream As MemoryStream, ByVal outName As String, ByVal rijnKey As Byte())

        ' This version streams the input in 1024-byte chunks, so the stream's length is not
        ' limited by the size of one array.
        Dim objOut As FileStream = Nothing
        Dim objCStream As CryptoStream = Nothing
        Dim objAlg As SymmetricAlgorithm = Nothing
        Dim ivByte() As Byte = Encoding.ASCII.GetBytes(IV)
        Dim len As Integer
        ' Byte 配列を宣言
        Dim vbyData() As Byte = New Byte((1024) - 1) {}
        ' The key and IV are resized before the output file is opened, so a failure there leaves
        ' any existing file untouched.
        Try
            ' Rijndael 实例化
            objAlg = New RijndaelManaged()

            'check KEY lenght
            ResizeKey(rijnKey, objAlg.Key.Length)
            ResizeKey(ivByte, objAlg.IV.Length)

            '' 加密后文件
            objOut = New FileStream(outName, FileMode.Create, FileAccess.Write)

            ' CryptoStreamを生成
            objCStream = New CryptoStream(objOut, objAlg.CreateEncryptor(rijnKey, ivByte), CryptoStreamMode.Write)
            ' Reading starts at the stream's current position, so a caller that has just written
            ' the stream must reset Position first. For 2500 bytes left the loop writes 1024, 1024
            ' and then 452.
            len = inStream.Read(vbyData, 0, 1024)
            Do While len > 0
                'cryptostreamに書き込む
                objCStream.Write(vbyData, 0, len)
                len = inStream.Read(vbyData, 0, 1024)
            Loop

            ' Close Crypto Stream
            objCStream.Close()
            ' This Close flushes the final padded block and closes the file; setting the reference
            ' to Nothing then means the Finally block does not touch it again.
            objCStream.Clear()
            objCStream = Nothing

        Catch ex As Exception
            ''error
            Throw
        Finally
            ' The whole 1024-byte buffer is zeroed, including bytes left over from earlier, longer
            ' reads.
            Try '' byte配列cryncryptoに内容を消す
                If Not vbyData Is Nothing Then
                    Array.Clear(vbyData, 0, 1024)
                End If
            Catch ex As Exception

            Finally
                vbyData = Nothing
            End Try
            Try
                If (Not (objAlg) Is Nothing) Then
                    objAlg.Clear()
                End If
            Catch ex As Exception

            Finally
                objAlg = Nothing
            End Try
            ' Closing the FileStream after the CryptoStream has already closed it has no effect;
            ' it matters when an exception came earlier.
            Try
                If (Not (objOut) Is Nothing) Then
                    objOut.Close()
                End If
            Catch ex As Exception

            Finally
                objOut = Nothing
            End Try
        End Try


    End Sub


    ''' <summary>
    ''' 暗号化済みのstreamを取得するメソッド
    ''' </summary>
    ''' <param name="outName">出力 File</param>
    ''' <param name="rijnKey">键值</param>
    ''' <returns>Stream</returns>
    ''' <remarks></remarks>
    Public Shared Function GetEncryptedStream(ByVal outName As String, ByVal rijnKey As Byte()) As Stream
        ' Returns a write-mode CryptoStream over a newly created or truncated file. The caller
        ' writes the plaintext and must close the stream to flush the final block and release the
        ' file.
        Dim objOut As FileStream
        Dim objCStream As CryptoStream
        Dim objAlg As SymmetricAlgorithm
        Dim ivByte() As Byte = Encoding.ASCII.GetBytes(IV)
        Try
            ' Rijndael 実例化
            objAlg = New RijndaelManaged()

            'check KEY lenght
            ResizeKey(rijnKey, objAlg.Key.Length)
            ResizeKey(ivByte, objAlg.IV.Length)

            ' 加密后文件
            objOut = New FileStream(outName, FileMode.Create, FileAccess.Write)

            ' 生成 CryptoStream
            objCStream = New CryptoStream(objOut, objAlg.CreateEncryptor(rijnKey, ivByte), CryptoStreamMode.Write)

            ' On success the file stays open, because the returned stream owns it.
            Return objCStream

        Catch ex As Exception
            ''error
        Finally
        End Try


        ' Any exception is swallowed and gives Nothing, so callers must check the result instead
        ' of catching.
        Return Nothing
    End Function



    ''' <summary>
    ''' 復号化する(文字列(outNameのファイル)を復号化してoutStreamに保存する)
    ''' </summary>
    ''' <param name="outStream">出力 Stream</param>
    ''' <param name="inName">入力 File</param>
    ''' <param name="sKEY">键值</param>
    ''' <remarks></remarks>
    Public Shared Sub DecryptFile(ByRef outStream As MemoryStream, ByVal inName As String, ByVal sKEY As String)
        ' 密钥
        Dim vby As Byte() = Encoding.ASCII.GetBytes(sKEY)

        ' 解密
        CCryptoControl.DecryptFile(outStream, inName, vby)
    End Sub

    ''' <summary>
    ''' 文字列 (outNameのファイル)を復号化してoutStreamに保存する
    ''' </summary>
    ''' <param name="outStream">出力String</param>
    ''' <param name="inName">入力 File</param>
    ''' <param name="rijnKey">键值</param>
    ''' <remarks></remarks>
    Public Shared Sub DecryptFile(ByRef outStream As MemoryStream, ByVal inName As String, ByVal rijnKey As Byte())

        ' The input file is opened before the Try, so a missing file throws FileNotFoundException
        ' straight to the caller.
        Dim ivByte() As Byte = Encoding.ASCII.GetBytes(IV)

        ' Open File
        Dim objIn As New FileStream(inName, FileMode.Open, FileAccess.Read)

        ' Rijndael 実例化
        Dim objAlg As SymmetricAlgorithm = New RijndaelManaged()

        Dim objCStream As CryptoStream = Nothing

        ' The writer is flushed but never closed, since closing it would also close outStream.
        Dim outWriter As StreamWriter

        Try
            'check KEY lenght
            ResizeKey(rijnKey, objAlg.Key.Length)
            ' The key must be resized exactly as it was at encryption, so the decryptor gets the
            ' same 32 bytes.
            ResizeKey(ivByte, objAlg.IV.Length)


            ' CryptoStreamを生成
            objCStream = New CryptoStream(objIn, objAlg.CreateDecryptor(rijnKey, ivByte), CryptoStreamMode.Read)

            ' 必须要有Flush
            outWriter = New StreamWriter(outStream)

            'cryptoStreamを読込する
            Dim sr As New StreamReader(objCStream)
            ' The whole plaintext is decoded as text with the reader's default UTF-8 handling. A
            ' wrong key or corrupt file usually fails here with a CryptographicException, which is
            ' rethrown.
            Dim Lines As String = sr.ReadToEnd()

            ' The text is written at outStream's current position as UTF-8 without a byte order
            ' mark, and Flush is needed to push the buffered characters into outStream.
            outWriter.Write(Lines)
            outWriter.Flush()


            ' Close Crypto Stream
            objCStream.Close()
            objCStream.Clear()

            objCStream = Nothing

            ' Rewinding lets the caller read the decrypted text from the start.
            outStream.Position = 0
        Catch ex As Exception
            ' error
            Throw
        Finally
            Try
                If (Not (objAlg) Is Nothing) Then
                    objAlg.Clear()
                End If
            Catch ex As Exception

            Finally
                objAlg = Nothing
            End Try

            ' On success this reference is already Nothing; it is non-Nothing only when decryption
            ' failed partway.
            Try
                If (Not (objCStream) Is Nothing) Then
                    objCStream.Close()
                End If
            Catch ex As Exception

            Finally
                objCStream = Nothing
            End Try
            Try
                If (Not (objIn) Is Nothing) Then
                    objIn.Close()
                End If
            Catch ex As Exception

            Finally
                objIn = Nothing
            End Try
            objIn = Nothing
        End Try
    End Sub


    '''	<summary>
    ''' 入力ファイルを復号化するCryptoStreamを取得する
    '''	</summary>
    '''	<param name="inName">処理する必要がある入力ファイル。</param>
    '''	<param name="rijnKey">対称暗号に使われるキー。</param>
    '''	<remarks>使用 暗号化アルゴリズム  Rijndael class。</remarks>
    Public Shared Function GetDecryptedStream(ByVal inName As String, ByVal rijnKey As Byte()) As CryptoStream
        ' Returns a read-mode CryptoStream over the file. The caller reads the plaintext from it
        ' and must close it, which also closes the file.
        Dim objIn As FileStream
        Dim objCStream As CryptoStream = Nothing
        Dim objAlg As SymmetricAlgorithm
        Dim objData As Byte() = Encoding.ASCII.GetBytes(IV)

        '復号化された後、ファイルのフローは、暗号化される前の元ファイルフローに等しい。
        objIn = New FileStream(inName, FileMode.Open, FileAccess.Read)
        '下記方式において、objCStreamから目的ファイルを読み取り、ファイルを暗号化する前に情報を取得する

        ' 復号化次第情報を読み取った後、ファイルをCryptoStream内でObjCStreamの目的；
        objAlg = New RijndaelManaged()

        ' CryptoStreamを生成する
        Try
            'check KEY lenght
            ResizeKey(rijnKey, objAlg.Key.Length)
            ResizeKey(objData, objAlg.IV.Length)

            ' If creating the decryptor fails, the result is Nothing; the FileStream opened above
            ' is not passed back.
            objCStream = New CryptoStream(objIn, objAlg.CreateDecryptor(rijnKey, objData), CryptoStreamMode.Read)
        Catch ex As Exception
            objCStream = Nothing
        Finally
        End Try

        Return objCStream
    End Function


    ''' <summary>
    ''' ResizeKey
    ''' </summary>
    ''' <param name="sourceArray"></param>
    ''' <param name="keySize"></param>
    ''' <remarks></remarks>
    Private Shared Sub ResizeKey(ByRef sourceArray As Byte(), ByVal keySize As Integer)
        ' ReDim Preserve replaces the array with one of keySize bytes, keeping the leading bytes
        ' and padding any new ones with zero. ByRef lets the caller's variable see the new array.
        ReDim Preserve sourceArray(keySize - 1)
    End Sub

End Class
End Namespace
