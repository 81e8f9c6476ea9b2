''' <summary>
''' Wraps the native KMShare.dll data store and the IpHelper.dll MAC address lookup behind
''' string-based calls. Both reading and writing use a 12-byte access password built from the 6-byte
''' MAC address that GetMacAddr returns: the write password doubles each address byte, and the read
''' password repeats the whole address and then swaps each byte pair. SetData encodes the string as
''' ASCII and returns the data number the DLL assigns, while GetData reads into a fixed 512-byte
''' buffer and decodes only the length the DLL reports. After each native call, KMShare_GetLastError
''' is read and turned into an EErrorCode value for the caller. The write password is cached in
''' m_AccessPassforSet and rebuilt on every GetData and SetData call.
''' </summary>
Public Class KMShareProxy

    ''' <summary>
    ''' Size of the buffer GetData hands to KMShare_GetData, so a single read can never return more
    ''' than 512 bytes.
    ''' </summary>
    Private Const MAX_DATA_LEN As Integer = 512
    ''' <summary>
    ''' Only SetData writes this field; GetData reports its error only through its ByRef argument.
    ''' </summary>
    Public LastErrorCode As Integer
    ''' <summary>
    ''' Members take the implicit values 0 through 8 in declared order, and the native error number
    ''' is mapped to a member by that value, so reordering or inserting members changes which member
    ''' a given code becomes.
    ''' </summary>
    Public Enum EErrorCode As Integer
        '' 成功
        KMSHARE_NO_ERROR
        '' 無効なパラメータ
        KMSHARE_ERR_INVALID_PARAM
        '' バッファ不足
        KMSHARE_ERR_SHORTAGE_BUFFER
        '' メモリ確保に失敗
        KMSHARE_ERR_FAILED_ALLOC_MEMORY
        '' MACアドレス情報の取得に失敗
        KMSHARE_ERR_FAILED_GET_MACADDR
        '' 暗号化に失敗
        KMSHARE_ERR_FAILED_ENCRYPTION
        '' データ開示のタイムアウト発生
        KMSHARE_ERR_TIME_OUT
        '' データが存在していない
        KMSHARE_ERR_NO_DATA
        '' データ受領の排他による失敗
        KMSHARE_ERR_SYNCHRONOUS
    End Enum

#Region "public functions"

    ''' <summary>
    ''' KMShare_SetDataのラッパーメソッド
    ''' </summary>
    ''' <param name="pData">書き込みデータ</param>
    ''' <param name="nDataLen">書き込みデータのサイズ</param>
    ''' <param name="pAccessPass">アクセスパスワード</param>
    ''' <param name="pDataNo">書き込みデータNo(登録順に採番された値)</param>
    Private Declare Function KMShare_SetData Lib "KMShare.dll" (ByRef pData As Byte, ByVal nDataLen As Integer, ByRef pAccessPass As Byte, ByRef pDataNo As Integer) As Boolean

    ''' <summary>
    ''' KMShare_GetDataのラッパーメソッド
    ''' </summary>
    ''' <param name="pData">書き込み先</param>
    ''' <param name="nDataLen">書き込み先バッファのサイズ</param>
    ''' <param name="pAccessPass">アクセスパスワード</param>
    ''' <param name="pDataNo">読み込み開始位置を指定(0の場合は最新から読み込み)</param>
    ''' <returns>読み込んだデータのサイズ(失敗した場合は負)</returns>
    Private Declare Function KMShare_GetData Lib "KMShare.dll" (ByRef pData As Byte, ByVal nDataLen As Integer, ByRef pAccessPass As Byte, ByVal pDataNo As Integer) As Integer

    ''' <summary>
    ''' KMShare_GetLastErrorのラッパーメソッド
    ''' </summary>
    Private Declare Function KMShare_GetLastError Lib "KMShare.dll" () As UInteger

    ''' <summary>
    ''' GetMacAddr()の宣言
    ''' </summary>
    ''' <param name="pByteArray">取得したMACアドレスを格納するバッファへのポインタ</param>
    ''' <param name="size">バッファのサイズ</param>
    ''' <returns>MACアドレスを取得した場合 -> MACアドレスのサイズ, MACアドレスが取得できなかった場合 -> 0</returns>
    Public Declare Function GetMacAddr Lib "IpHelper.dll" (ByRef pByteArray As Byte, ByRef size As Integer) As Integer

#End Region

#Region "properties"

    ''' <summary>
    ''' MACアドレスを取得
    ''' </summary>
    Public ReadOnly Property MacAddress() As String
        Get
            ' For address bytes 00 11 22 33 44 55 this yields "00:11:22:33:44:55" in uppercase
            ' hex; if the lookup fails, the empty array produces an empty string.
            Dim bmac() As Byte = GetMacAddressByBytes()
            Return ByteArrayToOctetString(bmac, bmac.Length, ":")
        End Get
    End Property

    Private m_AccessPassforSet() As Byte
    ''' <summary>
    ''' データ書き込み時に使用するアクセスパスワードを取得
    ''' </summary>
    Public ReadOnly Property AccessPassforSet() As Byte()
        Get
            ' Built lazily on first read, then reused until GetData or SetData rebuilds it.
            If Me.m_AccessPassforSet Is Nothing Then
                Me.m_AccessPassforSet = Me.GetAccessPassForSetData()
            End If
            ' Hands out a copy, so changes a caller makes to the returned array do not reach the
            ' cached password.
            Dim ret(Me.m_AccessPassforSet.Length - 1) As Byte
            For i As Integer = 0 To Me.m_AccessPassforSet.Length - 1
                ret(i) = Me.m_AccessPassforSet(i)
            Next
            Return ret
        End Get
    End Property

#End Region

#Region "public methods"

    ''' <summary>
    ''' データを取得
    ''' </summary>
    ''' <param name="nDataNo">データナンバー 0を指定した場合は最新のデータを取得</param>
    Public Function GetData(ByVal nDataNo As Integer, ByRef lastError As EErrorCode) As String

        ' Refreshes the cached write password from the current MAC address, as SetData also does.
        Me.m_AccessPassforSet = GetAccessPassForSetData()
        Dim bdata(MAX_DATA_LEN - 1) As Byte

        Dim baccesspass() As Byte = GetAccessPassForGetData()
        If baccesspass.Length = 0 Then
            lastError = EErrorCode.KMSHARE_ERR_FAILED_GET_MACADDR
            Return ""
        End If
        ' Passing the first element ByRef gives the DLL the start address of the array; the return
        ' value is the number of bytes read, or negative on failure.
        Dim rtnval As Integer = KMShare_GetData(bdata(0), MAX_DATA_LEN, baccesspass(0), nDataNo)
        Dim lasterr As UInteger = KMShare_GetLastError()
        ' The numeric code is turned into its member name and parsed back, so code 6 becomes
        ' KMSHARE_ERR_TIME_OUT.
        lastError = CType([Enum].Parse(GetType(EErrorCode), [Enum].GetName(GetType(EErrorCode), lasterr)), EErrorCode)
        Return getDisplayString(bdata, rtnval)

    End Function

    ''' <summary>
    ''' データを書込み成否を返す
    ''' </summary>
    ''' <param name="sData">書込み文字列</param>
    Public Function SetData(ByVal sData As String, ByRef lastError As EErrorCode) As Integer
        Me.m_AccessPassforSet = GetAccessPassForSetData()

        Dim b As Boolean
        ' Characters outside ASCII are encoded as '?' by the .NET ASCII encoder.
        Dim bdata() As Byte = System.Text.Encoding.ASCII.GetBytes(sData)
        Dim nDataNo As Integer

        ' An empty string gives a zero-length array, where bdata(0) would throw, so a local zero
        ' byte supplies a valid address while the length passed stays 0.
        If bdata.Length = 0 Then
            Dim bzero As Byte = 0
            b = KMShare_SetData(bzero, bdata.Length, Me.m_AccessPassforSet(0), nDataNo)
        Else
            b = KMShare_SetData(bdata(0), bdata.Length, Me.m_AccessPassforSet(0), nDataNo)
        End If

        Dim lasterr As UInteger = KMShare_GetLastError()
        LastErrorCode = Convert.ToInt32(lasterr)
        lastError = CType([Enum].Parse(GetType(EErrorCode), [Enum].GetName(GetType(EErrorCode), lasterr)), EErrorCode)

        ' nDataNo is returned only when the DLL reports success; -2 marks failure, and the detail
        ' is left in lastError and LastErrorCode.
        If b Then
            Return nDataNo
        End If
        Return -2
    End Function

#End Region

#Region "private methods"

    ''' <summary>
    ''' inputの配列の内容をstringに変換して返します
    ''' </summary>
    ''' <param name="data">変換元の配列（byte)</param>
    ''' <param name="length">文字列にする長さ</param>
    Private Function getDisplayString(ByVal data As Byte(), ByVal length As Integer) As String
        ' A negative read count from the DLL becomes an empty string, and a count of 0 gives an
        ' empty array and so also an empty string.
        If length < 0 Then Return ""
        Dim bStr(length - 1) As Byte
        Array.Copy(data, bStr, length)
        Return System.Text.Encoding.ASCII.GetString(bStr)
    End Function

    ''' <summary>
    ''' データを取得作成時のアクセスパスを取得
    ''' </summary>
    Private Function GetAccessPassForGetData() As Byte()
        Dim ret(11) As Byte
        Dim bmac As Byte() = GetMacAddressByBytes()
        ' No address read: no pass, an empty array as the address.
        If bmac.Length = 0 Then Return bmac
        ' For address bytes 00 11 22 33 44 55, these two copies give the address twice in a row:
        ' 00 11 22 33 44 55 00 11 22 33 44 55.
        Array.Copy(bmac, ret, 6)
        Array.Copy(bmac, 0, ret, 6, 6)

        ' After the pair swap, that example becomes 11 00 33 22 55 44 11 00 33 22 55 44.
        Me.shuffleByteForGetData(ret)

        Return ret
    End Function

    ''' <summary>
    ''' データ書き込みに使用するAccess Passwordを作成して返す
    ''' MACアドレスの内容を前半MACアドレス、後半MACアドレス×２とする
    ''' </summary>
    Private Function GetAccessPassForSetData() As Byte()
        Dim ret(11) As Byte
        Dim bmac As Byte() = GetMacAddressByBytes()
        ' Each address byte fills two neighbouring slots, so 00 11 22 33 44 55 becomes 00 00 11 11
        ' 22 22 33 33 44 44 55 55.
        For i As Integer = 0 To bmac.Length - 1

            ret(i * 2) = bmac(i)
            ret((i * 2) + 1) = bmac(i)

        Next

        Return ret
    End Function

    ''' <summary>
    ''' MACアドレスをbyte()で取得する
    ''' </summary>
    ''' <returns>取得できればMACアドレス取得できなければ　長さ0のbyte()</returns>
    Private Function GetMacAddressByBytes() As Byte()
        Dim bmac(5) As Byte

        ' Only an exact 6-byte result is accepted; any other count returns the empty array that
        ' callers check for.
        Dim nReadBytesLen As Integer = GetMacAddr(bmac(0), 6)
        If nReadBytesLen = 6 Then
            Return bmac
        End If

        Return New Byte(-1) {}
    End Function

    ''' <summary>
    ''' byte配列内容を文字列化する
    ''' </summary>
    ''' <param name="target">対象配列</param>
    ''' <param name="maxByte">文字列化する最大バイト数</param>
    ''' <param name="separator">区切り文字</param>
    Private Shared Function ByteArrayToOctetString(ByVal target() As Byte, ByVal maxByte As Integer, ByVal separator As String) As String
        If target Is Nothing Then Return ""

        Dim blen As Integer = target.Length
        ' maxByte only shortens the output; it never pads it when the array is shorter.
        If blen > maxByte Then blen = maxByte

        Dim sarr(blen - 1) As String
        For i As Integer = 0 To blen - 1
            sarr(i) = target(i).ToString("X2")
        Next

        Return String.Join(separator, sarr)
    End Function

    ''' <summary>
    ''' データを取得する際の随時キーとして使うバイト配列をシャッフルする
    ''' </summary>
    Private Sub shuffleByteForGetData(ByVal target As Byte())

        If target Is Nothing Then Return
        ' Arrays of odd length are left unchanged, so the pair swap below never reads past the
        ' end.
        If target.Length Mod 2 <> 0 Then Return

        Dim i As Integer
        Dim i1 As Integer
        Dim i2 As Integer
        Dim tmp As Byte
        ' A 12-byte key goes through 6 swaps, exchanging positions 0 and 1, then 2 and 3, and so
        ' on up to 10 and 11.
        For i = 0 To (target.Length \ 2) - 1
            i1 = i * 2
            i2 = i1 + 1
            tmp = target(i1)
            target(i1) = target(i2)
            target(i2) = tmp
        Next

    End Sub

#End Region
End Class
