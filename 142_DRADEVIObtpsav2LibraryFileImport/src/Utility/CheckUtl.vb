' Validates imported field values and reports why a value failed: each check returns True or False
' and also sets a ByRef FFixed.EChkErrorCode. chkIPAddress builds on the range overload of
' chkNumeric, which first runs the basic chkNumeric. chkNumeric and chkString measure the maximum
' length with cntStrLen, which walks the value's UTF-8 bytes and gets a width for each character
' from cntCharLen. chkString also calls IsAlphabetOrNumerical or IsAscii for content rules. None
' of the shared members keep state between calls.
Option Explicit On

Imports DRADEVIO.bt.psa.v2.Library.FileImportLib.Constant


Namespace Utility

    Friend Class CheckUtl

#Region "IPアドレスチェック"
        ''' <summary>
        ''' IPアドレスチェックを行う
        ''' </summary>
        ''' <param name="strCheckValue">IPアドレス項目</param>
        ''' <param name="enmErrorCode">エラーコード</param>
        ''' <returns>項目チェックの結果</returns>
        ''' <remarks></remarks>
        Friend Shared Function chkIPAddress( _
        ByVal strCheckValue As String, _
        ByRef enmErrorCode As FFixed.EChkErrorCode) _
        As Boolean

            '入力チェック(未入力)
            If strCheckValue = "" Then
                enmErrorCode = FFixed.EChkErrorCode.NECESSARY
                Return False
            End If


            Dim strItemValues() As String = strCheckValue.Split(CChar("."))

            '入力チェック(.の数など)
            If strItemValues.GetUpperBound(0) <> 3 Then
                enmErrorCode = FFixed.EChkErrorCode.IP_FORMAT
                Return False
            End If

            '入力チェック(数字以外が指定の時、先頭や自身が0で始まっている or 0～255ではない時)
            For ii As Integer = 0 To 3
                ' Each part must be at most 3 digits and within 0 to 255. Whatever code chkNumeric
                ' set is replaced with IP_FORMAT, so an empty part such as in "1..2.3" reports
                ' IP_FORMAT rather than NECESSARY.
                If chkNumeric(strItemValues(ii), True, 3, 0, 255, enmErrorCode) = False Then
                    enmErrorCode = FFixed.EChkErrorCode.IP_FORMAT
                    Return False
                Else
                    ' A single "0" part is accepted, but "01" or "00" is rejected because a
                    ' multi-digit part may not start with zero.
                    If strItemValues(ii).Length > 1 Then
                        If strItemValues(ii).Substring(0, 1) = "0" Then
                            enmErrorCode = FFixed.EChkErrorCode.IP_FORMAT
                            Return False
                        End If
                    End If
                End If
            Next

            enmErrorCode = FFixed.EChkErrorCode.NONE
            Return True

        End Function
#End Region

#Region "パスワードリスト(禁止文字)チェック"
        ''' <summary>
        ''' パスワードリスト(禁止文字)チェックを行う
        ''' </summary>
        ''' <param name="strCheckValue">項目</param>
        ''' <param name="enmErrorCode">エラーコード</param>
        ''' <returns>項目チェックの結果</returns>
        ''' <remarks></remarks>
        Friend Shared Function chkPassword( _
        ByVal strCheckValue As String, _
        ByRef enmErrorCode As FFixed.EChkErrorCode) _
        As Boolean

            If strCheckValue = "" Then
                '未入力の場合は次の項目チェックへ
                enmErrorCode = FFixed.EChkErrorCode.NONE
                ' An empty password is valid, so callers handle any required-field rule
                ' themselves.
                Return True
            ElseIf strCheckValue = "\0" Then
                ' In VB this literal is the two characters backslash and zero, not a null
                ' character. Only a value exactly equal to it is rejected.
                enmErrorCode = FFixed.EChkErrorCode.YEN_ZERO
                Return False
            End If

            'nameに禁止文字に指定されているキーワードが含まれるかを検索する
            If (strCheckValue.IndexOf(Chr(32)) > -1 OrElse strCheckValue.IndexOf(Chr(34)) > -1) OrElse strCheckValue.IndexOf(Chr(43)) > -1 Then
                ' Chr(32), Chr(34) and Chr(43) are space, double quote and plus. Any occurrence of
                ' one of them rejects the value.
                enmErrorCode = FFixed.EChkErrorCode.PROHIBITION
                Return False
            End If

            enmErrorCode = FFixed.EChkErrorCode.NONE
            Return True
        End Function
#End Region

#Region "数値チェック"
        ''' <summary>
        ''' 数値チェックを行う
        ''' </summary>
        ''' <param name="strCheckValue">項目値</param>
        ''' <param name="blnNecessary">必須かどうか</param>
        ''' <param name="intMaxLength">文字数</param>
        ''' <param name="enmErrorCode">エラーコード</param>
        ''' <returns>項目チェックの結果</returns>
        ''' <remarks></remarks>
        Friend Shared Function chkNumeric(ByVal strCheckValue As String, _
        ByVal blnNecessary As Boolean, _
        ByVal intMaxLength As Integer, _
        ByRef enmErrorCode As FFixed.EChkErrorCode) _
        As Boolean

            ' The checks run in this order: required, then empty, then byte-width length, then
            ' digits only. The first failure decides the error code.
            If blnNecessary AndAlso strCheckValue = "" Then
                '必須入力チェック
                '未入力の場合はチェックエラーで返す
                enmErrorCode = FFixed.EChkErrorCode.NECESSARY
                Return False

            ElseIf strCheckValue = "" Then
                '未入力の場合は次の項目チェックへ
                Return True

            ElseIf intMaxLength < cntStrLen(System.Text.Encoding.UTF8.GetBytes(strCheckValue)) Then
                '文字数チェック
                enmErrorCode = FFixed.EChkErrorCode.MAX_LENGTH
                ' The limit compares against the cntStrLen width, not String.Length. For a
                ' digits-only value each character counts 1.
                Return False

            Else
                Dim intCheckCnt As Integer
                ' Only characters 0 to 9 pass, so signs, spaces and decimal points fail with
                ' NUMERIC.
                For intCheckCnt = 0 To strCheckValue.Length - 1
                    '数値ではない場合
                    Select Case strCheckValue.Chars(intCheckCnt)
                        Case "0"c To "9"c
                        Case Else
                            enmErrorCode = FFixed.EChkErrorCode.NUMERIC
                            Return False
                    End Select
                Next
            End If

            enmErrorCode = FFixed.EChkErrorCode.NONE
            Return True
        End Function

        ''' <summary>
        ''' 数値チェックを行う
        ''' </summary>
        ''' <param name="strCheckValue">項目値</param>
        ''' <param name="blnNecessary">必須かどうか</param>
        ''' <param name="intMaxLength">文字数</param>
        ''' <param name="intMinValue">最小値</param>
        ''' <param name="intMaxValue">最大値</param>
        ''' <param name="enmErrorCode">エラーコード</param>
        ''' <returns>項目チェックの結果</returns>
        ''' <remarks></remarks>
        Friend Shared Function chkNumeric(ByVal strCheckValue As String, _
        ByVal blnNecessary As Boolean, _
        ByVal intMaxLength As Integer, _
        ByVal intMinValue As Integer, _
        ByVal intMaxValue As Integer, _
        ByRef enmErrorCode As FFixed.EChkErrorCode) _
        As Boolean

            ' The CInt conversion below runs only after the basic check has confirmed the value is
            ' all digits within intMaxLength, so it cannot meet non-numeric text.
            If chkNumeric(strCheckValue, blnNecessary, intMaxLength, enmErrorCode) = False Then
                Return False
            ElseIf strCheckValue <> "" AndAlso (CInt(strCheckValue) < intMinValue Or CInt(strCheckValue) > intMaxValue) Then
                ' Both bounds are inclusive. With 0 and 255, "255" passes and "256" fails with
                ' RANGE.
                enmErrorCode = FFixed.EChkErrorCode.RANGE
                Return False
            End If

            enmErrorCode = FFixed.EChkErrorCode.NONE
            Return True
        End Function
#End Region

#Region "文字列チェック"
        ''' <summary>
        ''' 文字列チェックを行う
        ''' </summary>
        ''' <param name="strCheckValue">項目値</param>
        ''' <param name="blnNecessary">必須かどうか</param>
        ''' <param name="intMaxLength">文字数</param>
        ''' <param name="blnAscii">ASCIIかどうか</param>
        ''' <param name="blnAlphabetOrNum">英数字かどうか</param>
        ''' <param name="blnAlphabetOrNumSpaceOK">スペース可否</param>
        ''' <param name="enmErrorCode">エラーコード</param>
        ''' <returns>項目チェックの結果</returns>
        ''' <remarks></remarks>
        Friend Shared Function chkString(ByVal strCheckValue As String, _
        ByVal blnNecessary As Boolean, _
        ByVal intMaxLength As Integer, _
        ByVal blnAscii As Boolean, _
        ByVal blnAlphabetOrNum As Boolean, _
        ByVal blnAlphabetOrNumSpaceOK As Boolean, _
        ByRef enmErrorCode As FFixed.EChkErrorCode) _
        As Boolean

            ' The checks run in this order: required, empty, width, then content. An empty,
            ' non-required value returns True without setting enmErrorCode.
            If blnNecessary AndAlso strCheckValue = "" Then
                '必須入力チェック
                '未入力の場合はチェックエラーで返す
                enmErrorCode = FFixed.EChkErrorCode.NECESSARY
                Return False

            ElseIf strCheckValue = "" Then
                '未入力の場合は次の項目チェックへ
                Return True

            ElseIf intMaxLength < cntStrLen(System.Text.Encoding.UTF8.GetBytes(strCheckValue)) Then
                '文字数チェック
                enmErrorCode = FFixed.EChkErrorCode.MAX_LENGTH
                Return False

            ElseIf blnAlphabetOrNum = True Then
                '英数字チェック
                If IsAlphabetOrNumerical(strCheckValue, blnAlphabetOrNumSpaceOK) = False Then
                    ' When blnAlphabetOrNum is True this branch takes precedence, and the ASCII
                    ' check below is skipped. Bytes above 127 still fail here because
                    ' IsAlphabetOrNumerical rejects them.
                    enmErrorCode = FFixed.EChkErrorCode.ALPHABET_OR_NUM
                    Return False
                End If

            ElseIf blnAscii = True AndAlso IsAscii(strCheckValue) = False Then
                'ASCIIチェック
                enmErrorCode = FFixed.EChkErrorCode.ASCII
                ' The ASCII check runs only when blnAlphabetOrNum is False and blnAscii is True.
                Return False
            End If

            enmErrorCode = FFixed.EChkErrorCode.NONE
            Return True
        End Function
#End Region


#Region "文字サイズを取得する"
        ''' <summary>
        ''' 文字サイズを取得する
        ''' </summary>
        ''' <param name="byt">対象文字列のByte列</param>
        ''' <returns>サイズ</returns>
        ''' <remarks></remarks>
        Private Shared Function cntStrLen(ByVal byt() As Byte) As Integer
            ' Adds up a width for each character by reading the UTF-8 lead byte to find how many
            ' bytes the character uses. For example, one ASCII letter followed by a three-byte
            ' sequence that is not listed in cntCharLen gives 1 + 2 = 3. Any exception ends
            ' counting, and the total reached so far is returned.
            Try
                cntStrLen = 0
                ' For an empty array the upper bound is -1, so the loop is skipped and the width
                ' is 0.
                Dim intBytLen As Integer = byt.GetUpperBound(0)

                If intBytLen < 0 Then

                Else
                    Dim i As Integer = 0
                    Do
                        Dim b As Byte = byt(i)
                        ' Lead bytes 0 to 127 start one-byte characters, 192 to 223 two-byte, 224
                        ' to 239 three-byte, and 240 to 247 four-byte.
                        If (b >= 0 And b <= 127) Then
                            cntStrLen += cntCharLen(1, i, byt)
                            i += 1
                        ElseIf (b >= 192 And b <= 223) Then
                            cntStrLen += cntCharLen(2, i, byt)
                            i += 2
                        ElseIf (b >= 224 And b <= 239) Then
                            cntStrLen += cntCharLen(3, i, byt)
                            i += 3
                        ElseIf (b >= 240 And b <= 247) Then
                            ' Four-byte sequences count 2 without a table lookup.
                            cntStrLen += 2
                            i += 4
                        Else
                            ' Any other byte, such as a stray continuation byte, counts 1 and
                            ' advances by one.
                            cntStrLen += 1
                            i += 1
                        End If
                        ' i can pass the last index by more than one after a multi-byte step, so
                        ' the exit test uses greater-than rather than equality.
                        If i > intBytLen Then Exit Do
                    Loop
                End If
            Catch e As Exception

            End Try
        End Function

        ''' <summary>
        ''' Returns the width of the one character of iLen bytes starting at iPos. It builds an
        ''' uppercase hex key for the bytes and checks that key against a fixed list of codes.
        ''' </summary>
        Private Shared Function cntCharLen(ByVal iLen As Integer, ByVal iPos As Integer, _
            ByVal byt() As Byte) As Integer
            Dim char_code As String = ""
            For i As Integer = 1 To iLen
                ' Each byte becomes two uppercase hex digits with a leading zero kept, so bytes C2
                ' and B4 produce "C2B4".
                char_code = char_code + Right("0" + Hex(byt(iPos + i - 1)).ToUpper, 2)
            Next
            Select Case char_code
                Case "C2B4"
                    Return 1
                Case "C2A8"
                    Return 1
                Case "C2B1"
                    Return 1
                Case "C397"
                    Return 1
                Case "C3B7"
                    Return 1
                Case "C2B0"
                    Return 1
                Case "C2A7"
                    Return 1
                Case "C2B6"
                    Return 1
                ' These ranges compare the keys as strings. This works because every three-byte
                ' key has six uppercase hex digits of the same form.
                Case "EFBDA1" To "EFBDBF"
                    Return 1
                Case "EFBE80" To "EFBE9F"
                    Return 1
                Case Else
                    ' Characters outside the list count 1 for one or two bytes and 2 for three
                    ' bytes.
                    If iLen = 1 Then
                        Return 1
                    ElseIf iLen = 2 Then
                        Return 1
                    ElseIf iLen = 3 Then
                        Return 2
                    End If
            End Select
            ' This line is reached only when iLen is not 1, 2 or 3, which the callers in this
            ' class never pass.
            Return 0
        End Function
#End Region


#Region "文字がASCIIかをチェックする"
        ''' <summary>
        ''' 文字がASCIIかをチェックする
        ''' </summary>
        ''' <param name="strCheckValue">値</param>
        ''' <returns>チェック結果</returns>
        ''' <remarks></remarks>
        Private Shared Function IsAscii(ByVal strCheckValue As String) As Boolean
            ' Works on UTF-8 bytes: every non-ASCII character encodes to bytes of 128 or more, so
            ' any byte above 127 means the value is not ASCII.
            Dim ascii() As Byte

            IsAscii = True
            ascii = System.Text.Encoding.UTF8.GetBytes(strCheckValue)

            ' ASCIIの範囲は　0～127
            For ii As Integer = 0 To UBound(ascii)
                ' Byte values are unsigned, so only the greater-than-127 test can be met.
                If ascii(ii) < 0 Or ascii(ii) > 127 Then
                    IsAscii = False
                    Exit For
                End If
            Next

            ascii = Nothing

            Return IsAscii
        End Function
#End Region

#Region "文字が半角英数かをチェックする"
        ''' <summary>
        ''' 文字が半角英数かをチェックする
        ''' </summary>
        ''' <param name="strCheckValue">値</param>
        ''' <param name="bInSpace">スペースチェックフラグ</param>
        ''' <returns>チェック結果</returns>
        ''' <remarks></remarks>
        Private Shared Function IsAlphabetOrNumerical(ByVal strCheckValue As String, ByVal bInSpace As Boolean) As Boolean
            ' Accepts only the byte values for 0 to 9, A to Z and a to z, plus the space (32) when
            ' bInSpace is True. Any byte above 127 is rejected, so every non-ASCII character
            ' fails.
            Dim kiwaku() As Byte
            Dim ii As Integer
            Dim spaceWaku As Byte

            IsAlphabetOrNumerical = True

            ' spaceWaku is the lowest byte allowed. With 48, everything below 0 is rejected. With
            ' 32, the space passes but bytes 33 to 47 are still rejected by the second condition.
            If bInSpace Then
                '枠（スペースも区切り文字として扱う）
                spaceWaku = 32
            Else
                '枠（スペースは許可しない）
                spaceWaku = 48
            End If

            kiwaku = System.Text.Encoding.UTF8.GetBytes(strCheckValue)
            For ii = 0 To UBound(kiwaku)
                ' The four gaps rejected here are below spaceWaku, between the space and 0,
                ' between 9 and A, between Z and a, and above z.
                If kiwaku(ii) < spaceWaku _
                Or (kiwaku(ii) > spaceWaku And kiwaku(ii) < 48) _
                Or (kiwaku(ii) > 57 And kiwaku(ii) < 65) _
                Or (kiwaku(ii) > 90 And kiwaku(ii) < 97) _
                Or kiwaku(ii) > 122 Then

                    'アルファベット・数値・ABC...XYZの以外ならば
                    IsAlphabetOrNumerical = False
                    Exit For
                End If
            Next

            kiwaku = Nothing

            Return IsAlphabetOrNumerical

        End Function
#End Region

    End Class

End Namespace
