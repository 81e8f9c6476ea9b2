' Validates single input values (IP address, password, digit-only numbers, general strings), each
' returning True/False and reporting the reason through the ByRef EChkErrorCode. chkIPAddress
' validates each octet with the range overload of chkNumeric, which first runs the plain
' chkNumeric. Both chkNumeric overloads and chkString measure length with cntStrLen, which works
' on UTF-8 bytes and uses cntCharLen to weigh each character as one or two units rather than
' counting chars. All members are Shared and keep no state between calls.
Option Explicit On 
Option Strict On
Imports System
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Text

Namespace Utility

''' <summary>
'''   入力チェック
''' </summary>
''' <remarks>入力チェック</remarks>
Friend Class CheckUtl
#Region "Methods"

#Region " IPアドレスチェック "
    ''' <summary>
    ''' Accepts only dotted-quad text with four decimal parts, each 0–255, and no leading zero on a
    ''' part longer than one digit.
    ''' </summary>
    Friend Shared Function chkIPAddress( _
                           ByVal strCheckValue As String _
                         , ByRef enmErrorCode As DRADEVIO.bt.psa.v3.Library.FileImportLibV31.Constant.FFixed.EChkErrorCode _
                         ) As Boolean

        Dim strIPList() As String
        Dim i As Integer

        If strCheckValue = "" Then
            enmErrorCode = DRADEVIO.bt.psa.v3.Library.FileImportLibV31.Constant.FFixed.EChkErrorCode.NECESSARY
            chkIPAddress = False
        Else
            ' "1.2.3" splits into three parts (upper bound 2) and "1.2.3.4.5" into five, so both
            ' fail with IP_FORMAT.
            strIPList = strCheckValue.Split(New [Char]() {"."c})
            If strIPList.GetUpperBound(0) <> 3 Then
                enmErrorCode = DRADEVIO.bt.psa.v3.Library.FileImportLibV31.Constant.FFixed.EChkErrorCode.IP_FORMAT
                chkIPAddress = False
            Else
                For i = 0 To 3
                    ' Any octet failure (empty, over three units long, non-digit, or out of range)
                    ' is reported as IP_FORMAT, replacing the more specific code chkNumeric set,
                    ' e.g. "1..2.3" gives NECESSARY inside and IP_FORMAT out.
                    If chkNumeric(strIPList(i), True, 3, 0, 255, enmErrorCode) = False Then
                        '最小値、最大値、数字チェック
                        enmErrorCode = DRADEVIO.bt.psa.v3.Library.FileImportLibV31.Constant.FFixed.EChkErrorCode.IP_FORMAT
                        chkIPAddress = False
                        Exit Function
                    ElseIf strIPList(i).Length > 1 Then
                        ' Rejects forms such as "01" or "00" while still allowing a lone "0".
                        If strIPList(i).Substring(0, 1) = "0" Then
                            enmErrorCode = DRADEVIO.bt.psa.v3.Library.FileImportLibV31.Constant.FFixed.EChkErrorCode.IP_FORMAT
                            chkIPAddress = False
                            Exit Function
                        End If
                    End If
                Next
                enmErrorCode = DRADEVIO.bt.psa.v3.Library.FileImportLibV31.Constant.FFixed.EChkErrorCode.NONE
                chkIPAddress = True
            End If
        End If
    End Function

    ''' <summary>
    ''' An empty password passes; otherwise the value is refused only for the exact literal "\0" or
    ''' for containing a space, a double quote or a plus sign.
    ''' </summary>
    Friend Shared Function chkPassword(ByVal strCheckValue As String, ByRef enmErrorCode As DRADEVIO.bt.psa.v3.Library.FileImportLibV31.Constant.FFixed.EChkErrorCode) As Boolean
        If strCheckValue = "" Then
            enmErrorCode = DRADEVIO.bt.psa.v3.Library.FileImportLibV31.Constant.FFixed.EChkErrorCode.NONE
            chkPassword = True
        ElseIf strCheckValue = "\0" Then
            ' Only the whole two-character value backslash plus zero matches here; text that
            ' merely contains it goes on to the character test.
            enmErrorCode = DRADEVIO.bt.psa.v3.Library.FileImportLibV31.Constant.FFixed.EChkErrorCode.YEN_ZERO
            chkPassword = False
        Else
            If strCheckValue.IndexOf(" "c) > -1 OrElse strCheckValue.IndexOf(""""c) > -1 OrElse strCheckValue.IndexOf("+"c) > -1 Then
                'イレギュラーコード対応(パスワードに禁止文字(半角スペース、「"」、プラス記号)を設定すると正しく通信できない)
                enmErrorCode = DRADEVIO.bt.psa.v3.Library.FileImportLibV31.Constant.FFixed.EChkErrorCode.PROHIBITION
                chkPassword = False
            Else
                enmErrorCode = DRADEVIO.bt.psa.v3.Library.FileImportLibV31.Constant.FFixed.EChkErrorCode.NONE
                chkPassword = True
            End If
        End If
    End Function

    Friend Shared Function chkNumeric( _
                              ByVal strCheckValue As String _
                            , ByVal blnNecessary As Boolean _
                            , ByVal intMaxLength As Integer _
                            , ByRef enmErrorCode As DRADEVIO.bt.psa.v3.Library.FileImportLibV31.Constant.FFixed.EChkErrorCode _
                            ) As Boolean

        Dim j As Integer

        ' The checks run in a fixed order (required, empty, length, digits), so "abcd" with
        ' intMaxLength 3 reports MAX_LENGTH, not NUMERIC.
        If blnNecessary = True AndAlso _
            strCheckValue = "" Then
            enmErrorCode = DRADEVIO.bt.psa.v3.Library.FileImportLibV31.Constant.FFixed.EChkErrorCode.NECESSARY
            chkNumeric = False
            Exit Function
        ElseIf strCheckValue = "" Then
            ' An optional empty value passes without assigning enmErrorCode, so the caller's
            ' variable keeps whatever it held.
            chkNumeric = True
            Exit Function
        ElseIf intMaxLength < cntStrLen(Encoding.UTF8.GetBytes(strCheckValue)) Then
            ' Length is the cntStrLen width of the UTF-8 bytes, so a three-byte character such as
            ' "日" uses two units of intMaxLength.
            enmErrorCode = DRADEVIO.bt.psa.v3.Library.FileImportLibV31.Constant.FFixed.EChkErrorCode.MAX_LENGTH
            chkNumeric = False
            Exit Function
        Else
            ' Only ASCII '0'–'9' pass; signs, spaces, decimal points and full-width digits all
            ' give NUMERIC.
            For j = 0 To strCheckValue.Length - 1
                Select Case strCheckValue.Chars(j)
                    Case "0"c To "9"c
                        'OK
                    Case Else
                        '数字以外が有った場合はエラー
                        enmErrorCode = DRADEVIO.bt.psa.v3.Library.FileImportLibV31.Constant.FFixed.EChkErrorCode.NUMERIC
                        chkNumeric = False
                        Exit Function
                End Select
            Next
            enmErrorCode = DRADEVIO.bt.psa.v3.Library.FileImportLibV31.Constant.FFixed.EChkErrorCode.NONE
            chkNumeric = True
        End If
    End Function

    ''' <summary>
    ''' Range overload: runs the digit check first, then compares the integer value with the
    ''' inclusive bounds intMinValue..intMaxValue.
    ''' </summary>
    Friend Shared Function chkNumeric( _
                              ByVal strCheckValue As String _
                            , ByVal blnNecessary As Boolean _
                            , ByVal intMaxLength As Integer _
                            , ByVal intMinValue As Integer _
                            , ByVal intMaxValue As Integer _
                            , ByRef enmErrorCode As DRADEVIO.bt.psa.v3.Library.FileImportLibV31.Constant.FFixed.EChkErrorCode _
                            ) As Boolean

        ' When the base check fails, its error code is kept and returned unchanged.
        If chkNumeric(strCheckValue, blnNecessary, intMaxLength, enmErrorCode) = False Then
            Return False
        ElseIf strCheckValue <> "" Then
            '最小値と最大値のチェック
            If CInt(strCheckValue) < intMinValue _
                Or CInt(strCheckValue) > intMaxValue Then
                ' E.g. "256" with bounds 0..255 passes the digit check but ends here with RANGE;
                ' CInt raises OverflowException beyond Integer.MaxValue, so intMaxLength limits
                ' which digit strings can reach it.
                enmErrorCode = DRADEVIO.bt.psa.v3.Library.FileImportLibV31.Constant.FFixed.EChkErrorCode.RANGE
                Return False
            End If
        End If
        ' An optional empty value also reaches this point, so this overload always sets NONE on
        ' success.
        enmErrorCode = DRADEVIO.bt.psa.v3.Library.FileImportLibV31.Constant.FFixed.EChkErrorCode.NONE
        Return True
    End Function

    ''' <summary>
    ''' Checks required, then empty, then width length, then character class; an optional empty
    ''' value returns True without assigning enmErrorCode.
    ''' </summary>
    Friend Shared Function chkString( _
                              ByVal strCheckValue As String _
                            , ByVal blnNecessary As Boolean _
                            , ByVal intMaxLength As Integer _
                            , ByVal blnAscii As Boolean _
                            , ByVal blnAlphabetOrNum As Boolean _
                            , ByVal blnAlphabetOrNumSpaceOK As Boolean _
                            , ByRef enmErrorCode As DRADEVIO.bt.psa.v3.Library.FileImportLibV31.Constant.FFixed.EChkErrorCode _
                            ) As Boolean

        '必須チェック
        If blnNecessary = True _
            AndAlso strCheckValue = "" _
            Then
            enmErrorCode = DRADEVIO.bt.psa.v3.Library.FileImportLibV31.Constant.FFixed.EChkErrorCode.NECESSARY
            Return False
        ElseIf strCheckValue = "" Then
            Return True
        ElseIf intMaxLength < cntStrLen(Encoding.UTF8.GetBytes(strCheckValue)) Then
            enmErrorCode = DRADEVIO.bt.psa.v3.Library.FileImportLibV31.Constant.FFixed.EChkErrorCode.MAX_LENGTH
            Return False
        Else
            '半角チェック
            If blnAlphabetOrNum = True Then
                ' blnAlphabetOrNum takes precedence: when it is True, blnAscii is not consulted,
                ' and blnAlphabetOrNumSpaceOK matters only on this branch.
                If Not IsAlphabetOrNumerical(strCheckValue, blnAlphabetOrNumSpaceOK) Then
                    enmErrorCode = DRADEVIO.bt.psa.v3.Library.FileImportLibV31.Constant.FFixed.EChkErrorCode.ALPHABET_OR_NUM
                    Return False
                End If
            ElseIf blnAscii = True Then
                If Not IsAscii(strCheckValue) Then
                    enmErrorCode = DRADEVIO.bt.psa.v3.Library.FileImportLibV31.Constant.FFixed.EChkErrorCode.ASCII
                    Return False
                End If
            End If
            'OK
            enmErrorCode = DRADEVIO.bt.psa.v3.Library.FileImportLibV31.Constant.FFixed.EChkErrorCode.NONE
            Return True
        End If
    End Function

#End Region

    ''' <summary>
    ''' 文字数をカウントする
    ''' </summary>
    ''' <param name="byt">対象バイト配列</param>
    ''' <remarks>文字数をカウントする。</remarks>
    ''' <returns>文字数</returns>
    Private Shared Function cntStrLen(ByVal byt() As Byte) As Integer
        ' Walks the UTF-8 bytes lead byte by lead byte, adding each character's width, e.g. "a日"
        ' gives 1 + 2 = 3.
        Dim iCntLen As Integer      '文字数
        ' Any exception, such as a sequence cut short at the end of the array, ends the count and
        ' returns the partial total.
        Try
            Dim ibytMax As Integer      'バイナリ数
            Dim iPos As Integer         'バイナリ位置
            Dim byt1 As Byte            'バイナリ

            iCntLen = 0
            ibytMax = byt.GetUpperBound(0)
            ' An empty array has upper bound -1, so the result is 0 without reading byt(0).
            If ibytMax < 0 Then 'データが無い場合への対応
                Return iCntLen
            End If

            iPos = 0

            While True
                byt1 = byt(iPos)

                ' The lead byte sets the sequence length: 00–7F one byte, C0–DF two, E0–EF three,
                ' F0–F7 four.
                If byt1 >= &H0 AndAlso byt1 <= &H7F Then
                    iCntLen += cntCharLen(1, iPos, byt)
                    iPos += 1
                ElseIf byt1 >= &HC0 AndAlso byt1 <= &HDF Then
                    iCntLen += cntCharLen(2, iPos, byt)
                    iPos += 2
                ElseIf byt1 >= &HE0 AndAlso byt1 <= &HEF Then
                    iCntLen += cntCharLen(3, iPos, byt)
                    iPos += 3
                ElseIf byt1 >= &HF0 AndAlso byt1 <= &HF7 Then
                    ' Four-byte sequences skip cntCharLen and always count as two units.
                    iCntLen += 2
                    iPos += 4
                Else
                    ' Continuation or invalid bytes that appear as a lead count one unit and
                    ' advance one byte so the walk keeps moving.
                    iCntLen += 1
                    iPos += 1
                End If

                ' The loop ends once the position passes the last index; a multi-byte step may
                ' jump well past it.
                If iPos > ibytMax Then Exit While
            End While
        Catch ex As Exception

        End Try
        Return iCntLen
    End Function

    ''' <summary>
    ''' 1文字未満もしくは1文字越えへの対応　生データをそのまま読んでいる関係で対応
    ''' </summary>
    ''' <param name="iLen">文字数</param>
    ''' <param name="iPos">バイト位置</param>
    ''' <param name="byt">バイト配列</param>
    ''' <remarks>文字列を数えます。</remarks>
    ''' <returns>文字数</returns>
    Private Shared Function cntCharLen(ByVal iLen As Integer, _
                                ByVal iPos As Integer, ByVal byt() As Byte) As Integer

        ' Builds the uppercase hex of the iLen bytes at iPos and maps it to a width: 1 for one-
        ' and two-byte sequences, 2 for three-byte ones except the listed ranges.
        Dim i As Integer
        Dim sHex As String = ""

        For i = 1 To iLen
            ' Right("0" & …, 2) pads single hex digits, so byte 7 becomes "07" and every byte adds
            ' exactly two characters.
            sHex = sHex & Right("0" & Hex(byt(iPos + i - 1)).ToUpper, 2)
        Next

        Select Case sHex
            Case "C2B4" '´
                cntCharLen = 1
            Case "C2A8" '¨
                cntCharLen = 1
            Case "C2B1" '±
                cntCharLen = 1
            Case "C397" '×
                cntCharLen = 1
            Case "C3B7" '÷
                cntCharLen = 1
            Case "C2B0" '°
                cntCharLen = 1
            Case "C2A7" '§
                cntCharLen = 1
            Case "C2B6" '¶
                cntCharLen = 1
            ' These are string comparisons; because all values are six uppercase hex digits, text
            ' order matches numeric order.
            Case "EFBDA1" To "EFBDBF"
                cntCharLen = 1
            Case "EFBE80" To "EFBE9F"
                cntCharLen = 1
            Case Else
                ' iLen is only ever 1, 2 or 3 from cntStrLen; other values would leave the result
                ' at 0.
                Select Case iLen
                    Case 1, 2
                        cntCharLen = 1
                    Case 3
                        cntCharLen = 2
                End Select
        End Select
    End Function
    ''' <summary>
    ''' アスキーかのチェック
    ''' </summary>
    ''' <param name="strCheckValue">チェック文字列</param>
    ''' <remarks>UTF8のバイト列で判定する</remarks>
    Private Shared Function IsAscii(ByVal strCheckValue As String) As Boolean

        ' Because UTF-8 encodes every non-ASCII character only with bytes of 80 or above, any such
        ' byte means a char outside U+0000–U+007F; control characters still pass.
        Dim result As Boolean = True
        Dim ByteCode() As Byte
        Dim i As Integer

        ByteCode = Encoding.UTF8.GetBytes(strCheckValue)

        For i = 0 To UBound(ByteCode)
            If ByteCode(i) < 0 Or ByteCode(i) > 127 Then
                result = False
                Exit For
            End If
        Next
        Erase ByteCode
        Return result

    End Function

    ''' <summary>
    ''' アルファベットか数字かのチェック
    ''' </summary>
    ''' <param name="strCheckValue">チェック文字列</param>
    ''' <param name="bInSpace">半角スペースOK？</param>
    Private Shared Function IsAlphabetOrNumerical(ByVal strCheckValue As String, ByVal bInSpace As Boolean) As Boolean

        ' Allows bytes 0–9, A–Z and a–z, plus a half-width space only when bInSpace is True; any
        ' multi-byte character fails because its bytes exceed 7A.
        Dim result As Boolean = True
        Dim intPickupObject As Byte
        Dim ByteCode() As Byte
        Dim i As Integer

        ' intPickupObject is the one extra allowed byte below '0'; 0x30 adds nothing because '0'
        ' is already a digit.
        If bInSpace Then
            intPickupObject = &H20          '半角スペースのASCIIコード
        Else
            intPickupObject = &H30          '数字0のASCIIコード（追加で許可する文字なし）
        End If

        ByteCode = Encoding.UTF8.GetBytes(strCheckValue)

        For i = 0 To UBound(ByteCode)

            ' And binds tighter than Or, so each line is a separate rejected band; with space
            ' allowed, "ab 1" passes, and without it 0x20 falls below 0x30 and fails.
            If ByteCode(i) < intPickupObject Or _
               ByteCode(i) > intPickupObject And ByteCode(i) < &H30 Or _
               ByteCode(i) > &H39 And ByteCode(i) < &H41 Or _
               ByteCode(i) > &H5A And ByteCode(i) < &H61 Or _
               ByteCode(i) > &H7A Then

                result = False
                Exit For

            End If

        Next
        Erase ByteCode
        Return result

    End Function

#End Region

End Class
End Namespace
