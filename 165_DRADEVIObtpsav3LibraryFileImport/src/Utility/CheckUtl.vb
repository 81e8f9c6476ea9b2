' Validates user-entered setting strings and reports the first failure through a ByRef error code
' from Constant.FFixed.EChkErrorCode, returning True only when the value is accepted. The IP
' address, password, numeric and string checks share one order of tests: a required test, an early
' return for empty values, a display-width limit, then character-class or value-range tests. Width
' is measured by encoding the text as UTF-8 and walking the bytes in cntStrLen, which asks
' cntCharLen for the width of each sequence, so a wide character counts as 2. chkIPAddress builds
' on the ranged chkNumeric overload, which in turn calls the plain overload first.
Namespace Utility
    ''' <summary>
    ''' チェック処理ライブラリクラス
    ''' </summary>
    ''' <remarks></remarks>
    Friend Class CheckUtl

        ''' <summary>
        ''' IPアドレスのチェックを行う
        ''' </summary>
        ''' <param name="strCheckValue">チェック対象データ</param>
        ''' <param name="enmErrorCode">返り値、エラーコード</param>
        ''' <returns>True:正常　False:異常</returns>
        ''' <remarks></remarks>
        Friend Shared Function chkIPAddress(ByVal strCheckValue As String, ByRef enmErrorCode As Constant.FFixed.EChkErrorCode) As Boolean

            '必須チェック
            If (strCheckValue = "") Then
                ' An empty address is always an error here; unlike the other checks, there is no
                ' optional mode for IP addresses.
                enmErrorCode = Constant.FFixed.EChkErrorCode.NECESSARY
                Return False
            End If

            'IPアドレス定義（0.0.0.0～255.255.255.255)の数学的チェック
            Dim strArrWk() As String = strCheckValue.Split(".")
            ' Splitting on "." must give exactly four parts (upper bound 3). "1.2.3" gives bound 2
            ' and "1.2.3.4.5" gives bound 4, so both are rejected.
            If (strArrWk.GetUpperBound(0) <> 3) Then
                enmErrorCode = Constant.FFixed.EChkErrorCode.IP_FORMAT
                Return False
            End If
            For intCnt As Integer = 0 To 3

                '左から0埋めは無効 ex.000、001
                If (chkNumeric(strArrWk(intCnt), True, 3, 0, 255, enmErrorCode) = False) Then
                    ' Each octet must be present, at most 3 width units, digits only and within
                    ' 0..255. Whatever code chkNumeric reported is replaced by IP_FORMAT, so
                    ' callers see one reason for any octet failure.
                    enmErrorCode = Constant.FFixed.EChkErrorCode.IP_FORMAT
                    Return False
                End If

                '上記のチェックでは、2桁目が0の時に正常としている為、文字数との関係でチェック追加
                If (strArrWk(intCnt).Length > 1) Then
                    If (strArrWk(intCnt).Substring(0, 1) = "0") Then
                        enmErrorCode = Constant.FFixed.EChkErrorCode.IP_FORMAT
                        Return False
                    End If
                End If
            Next intCnt

            enmErrorCode = Constant.FFixed.EChkErrorCode.NONE
            Return True

        End Function

        ''' <summary>
        ''' パスワードのチェックを行う
        ''' </summary>
        ''' <param name="strCheckValue">チェック対象データ</param>
        ''' <param name="enmErrorCode">返り値、エラーコード</param>
        ''' <returns>True:正常　False:異常</returns>
        ''' <remarks></remarks>
        Friend Shared Function chkPassword(ByVal strCheckValue As String, ByRef enmErrorCode As Constant.FFixed.EChkErrorCode) As Boolean

            '必須チェック(初期値："")の場合は、下記チェックをパスする
            If (strCheckValue = "") Then
                ' Unlike chkIPAddress, an empty password is accepted and reported as NONE.
                enmErrorCode = Constant.FFixed.EChkErrorCode.NONE
                Return True
            End If

            '¥0は禁止
            If (strCheckValue = "\0") Then
                ' VB string literals have no escapes, so this matches only the exact two-character
                ' text of a backslash followed by zero. Text that merely contains it goes on to
                ' the later checks.
                enmErrorCode = Constant.FFixed.EChkErrorCode.YEN_ZERO
                Return False
            End If
            ' Space, double quote and plus are each rejected with PROHIBITION wherever they appear
            ' in the value.
            If (strCheckValue.IndexOf(" "c) > -1) Then
                enmErrorCode = Constant.FFixed.EChkErrorCode.PROHIBITION
                Return False
            End If
            If (strCheckValue.IndexOf(""""c) > -1) Then
                enmErrorCode = Constant.FFixed.EChkErrorCode.PROHIBITION
                Return False
            End If
            If (strCheckValue.IndexOf("+"c) > -1) Then
                enmErrorCode = Constant.FFixed.EChkErrorCode.PROHIBITION
                Return False
            End If

            enmErrorCode = Constant.FFixed.EChkErrorCode.NONE
            Return True

        End Function

        ''' <summary>
        ''' 数字かどうか及び桁数チェックを行う
        ''' </summary>
        ''' <param name="strCheckValue">チェック対象データ</param>
        ''' <param name="blnNecessary">必須かどうか(True:必須、False:必須でない)</param>
        ''' <param name="intMaxLength">最大の長さ</param>
        ''' <param name="enmErrorCode">返り値、エラーコード</param>
        ''' <returns>True:正常　False:異常</returns>
        ''' <remarks></remarks>
        Friend Shared Function chkNumeric(ByVal strCheckValue As String, ByVal blnNecessary As Boolean, ByVal intMaxLength As Integer, ByRef enmErrorCode As Constant.FFixed.EChkErrorCode) As Boolean

            '必須チェック
            If (blnNecessary = True) Then
                If (strCheckValue = "") Then
                    ' Only a required value fails on empty; an optional empty value falls through
                    ' to the next test.
                    enmErrorCode = Constant.FFixed.EChkErrorCode.NECESSARY
                    Return False
                End If
            End If

            '必須でない場合、設定されていなければチェック終了
            If (strCheckValue = "") Then
                ' An empty optional value returns True without assigning enmErrorCode, so the
                ' value the caller passed in stays in place.
                Return True
            End If

            '最大の長さのチェック
            If (intMaxLength < cntStrLen(System.Text.Encoding.UTF8.GetBytes(strCheckValue))) Then
                ' The limit is in width units from cntStrLen, not characters. A full-width digit
                ' counts 2, so with intMaxLength 3 the value "１２" (2+2=4) is rejected here as
                ' MAX_LENGTH before the digit test runs.
                enmErrorCode = Constant.FFixed.EChkErrorCode.MAX_LENGTH
                Return False
            End If

            '数字のみかどうか
            For intCnt As Integer = 0 To strCheckValue.Length - 1
                ' Each character is compared against the ten ASCII digits, so signs, spaces,
                ' decimal points and full-width digits all give NUMERIC.
                Dim strWk As String = strCheckValue(intCnt)
                If (strWk <> "0" And strWk <> "1" And strWk <> "2" And strWk <> "3" And strWk <> "4" And strWk <> "5" And strWk <> "6" And strWk <> "7" And strWk <> "8" And strWk <> "9") Then
                    enmErrorCode = Constant.FFixed.EChkErrorCode.NUMERIC
                    Return False
                End If
            Next
            enmErrorCode = Constant.FFixed.EChkErrorCode.NONE
            Return True

        End Function

        ''' <summary>
        ''' 数字かどうか及び値の範囲チェックを行う
        ''' </summary>
        ''' <param name="strCheckValue">チェック対象データ</param>
        ''' <param name="blnNecessary">必須かどうか(True:必須、False:必須でない)</param>
        ''' <param name="intMaxLength">最大の長さ</param>
        ''' <param name="intMinValue">最小値</param>
        ''' <param name="intMaxValue">最大値</param>
        ''' <param name="enmErrorCode">返り値、エラーコード</param>
        ''' <returns>True:正常　False:異常</returns>
        ''' <remarks></remarks>
        Friend Shared Function chkNumeric(ByVal strCheckValue As String, ByVal blnNecessary As Boolean, ByVal intMaxLength As Integer, ByVal intMinValue As Integer, ByVal intMaxValue As Integer, ByRef enmErrorCode As Constant.FFixed.EChkErrorCode) As Boolean

            '数字かどうか、及び桁数チェック
            If (chkNumeric(strCheckValue, blnNecessary, intMaxLength, enmErrorCode) = False) Then
                ' The plain overload handles the required, width and digit checks, and its error
                ' code is passed through unchanged.
                Return False
            End If

            '必須でない場合、設定されていなければチェック終了
            If (strCheckValue = "") Then
                ' The same empty-optional early return as the plain overload, so CInt below never
                ' sees an empty string.
                Return True
            End If

            '値の範囲チェック
            If (CInt(strCheckValue) < intMinValue Or CInt(strCheckValue) > intMaxValue) Then
                ' CInt is reached only after the digit check, so the text is all ASCII digits
                ' here. For example, "256" with range 0..255 gives RANGE.
                enmErrorCode = Constant.FFixed.EChkErrorCode.RANGE
                Return False
            End If

            enmErrorCode = Constant.FFixed.EChkErrorCode.NONE
            Return True

        End Function

        ''' <summary>
        ''' 文字列のチェックを行う
        ''' </summary>
        ''' <param name="strCheckValue">チェック対象データ</param>
        ''' <param name="blnNecessary">必須かどうか(True:必須、False:必須でない)</param>
        ''' <param name="intMaxLength">最大の長さ</param>
        ''' <param name="blnAscii">ASCIIコードかどうか(True:ASCIIコード、False:全角)</param>
        ''' <param name="blnAlphabetOrNum">半角英数のみか(半角英のみの場合はFalseを指定．blnAlphabetOrNumSpaceOK無効。)</param>
        ''' <param name="blnAlphabetOrNumSpaceOK">半角英数字スペース許可</param>
        ''' <param name="enmErrorCode">返り値、エラーコード</param>
        ''' <returns>True:正常　False:異常</returns>
        ''' <remarks></remarks>
        Friend Shared Function chkString(ByVal strCheckValue As String, ByVal blnNecessary As Boolean, ByVal intMaxLength As Integer, ByVal blnAscii As Boolean, ByVal blnAlphabetOrNum As Boolean, ByVal blnAlphabetOrNumSpaceOK As Boolean, ByRef enmErrorCode As Constant.FFixed.EChkErrorCode) As Boolean

            '必須チェック
            If (blnNecessary = True) Then
                If (strCheckValue = "") Then
                    ' The required and empty handling matches chkNumeric: an optional empty value
                    ' returns True below with enmErrorCode left untouched.
                    enmErrorCode = Constant.FFixed.EChkErrorCode.NECESSARY
                    Return False
                End If
            End If

            '必須でない場合、設定されていなければチェック終了
            If (strCheckValue = "") Then
                Return True
            End If

            '最大の長さのチェック
            If (intMaxLength < cntStrLen(System.Text.Encoding.UTF8.GetBytes(strCheckValue))) Then
                ' This uses the same width rule as chkNumeric: "abc" is 3 units, while three wide
                ' kana count as 6.
                enmErrorCode = Constant.FFixed.EChkErrorCode.MAX_LENGTH
                Return False
            End If

            ' blnAlphabetOrNum takes precedence, so when it is True the ASCII test is skipped, and
            ' blnAlphabetOrNumSpaceOK only matters on this branch. With both flags False, only the
            ' required and width checks apply.
            If blnAlphabetOrNum Then
                '半角英数のみ
                If IsAlphabetOrNumerical(strCheckValue, blnAlphabetOrNumSpaceOK) = False Then
                    enmErrorCode = Constant.FFixed.EChkErrorCode.ALPHABET_OR_NUM
                    Return False
                End If
            ElseIf blnAscii Then
                'Asciiかどうか
                If IsAscii(strCheckValue) = False Then
                    enmErrorCode = Constant.FFixed.EChkErrorCode.ASCII
                    Return False
                End If
            End If

            enmErrorCode = Constant.FFixed.EChkErrorCode.NONE
            Return True

        End Function

        ''' <summary>
        ''' データの文字数（ワイド文字判別）
        ''' </summary>
        ''' <param name="byt">UTF-8のバイト列</param>
        ''' <returns>文字数（全角は2として数える）</returns>
        ''' <remarks></remarks>
        Private Shared Function cntStrLen(ByVal byt() As Byte) As Integer

            ' Walks the UTF-8 bytes by lead byte, adds each sequence's width to the return value
            ' and advances past it. If a sequence runs past the end of the array, cntCharLen
            ' throws, and the catch returns the total counted so far.
            Try
                Dim i As Integer
                Dim j As Integer
                cntStrLen = 0
                i = byt.GetUpperBound(0)
                ' An empty byte array has upper bound -1 and gives a width of 0.
                If i < 0 Then Exit Function

                j = 0
                Do
                    Select Case byt(j)
                        Case &H0 To &H7F
                            ' A single ASCII byte always gets width 1 from cntCharLen.
                            cntStrLen = cntStrLen + cntCharLen(1, j, byt)

                            j = j + 1
                        Case &HC0 To &HDF
                            ' Two-byte sequences always come back from cntCharLen with width 1.
                            cntStrLen = cntStrLen + cntCharLen(2, j, byt)
                            j = j + 2
                        Case &HE0 To &HEF
                            ' Three-byte sequences count as 2 unless they fall in the listed
                            ' half-width ranges. For example, "aあ" encodes as 61 E3 81 82 and
                            ' gives 1 + 2 = 3.
                            cntStrLen = cntStrLen + cntCharLen(3, j, byt)
                            j = j + 3
                        Case &HF0 To &HF7
                            ' Four-byte sequences count as 2 without calling cntCharLen.
                            cntStrLen = cntStrLen + 2
                            j = j + 4
                        Case Else
                            ' Bytes that cannot start a sequence (80-BF or F8-FF) count as 1 each
                            ' and advance the position by one.
                            cntStrLen = cntStrLen + 1
                            j = j + 1
                    End Select
                    ' This is the loop's only exit apart from an exception: it stops once j passes
                    ' the last index.
                    If j > i Then Exit Function
                Loop
            Catch ex As Exception
                Exit Function
            End Try
        End Function

        ''' <summary>
        ''' Returns the width of the iLen-byte sequence starting at iPos. It builds an uppercase hex
        ''' key from those bytes and matches it against fixed keys; any key not listed gives 1 for
        ''' one- or two-byte sequences and 2 for three-byte ones.
        ''' </summary>
        Private Shared Function cntCharLen(ByVal iLen As Integer, ByVal iPos As Integer, ByVal byt() As Byte) As Integer

            Dim i As Integer
            Dim str1 As String
            Dim str2 As String

            str2 = ""
            For i = 1 To iLen
                ' Prefixing "0" and keeping the right two characters pads single-digit hex, so
                ' byte &H5 gives "05" and &HB4 gives "B4".
                str1 = "0" + Hex(byt(iPos + i - 1)).ToUpper
                str2 = str2 & Right(str1, 2)
            Next i

            ' The keys are uppercase hex of equal length within each range, so the string ranges
            ' in the Case clauses order the same way as the byte values.
            Select Case str2
                Case "C2B4" ' U+00B4
                    cntCharLen = 1
                Case "C2A8" ' U+00A8
                    cntCharLen = 1
                Case "C2B1" ' U+00B1
                    cntCharLen = 1
                Case "C397" ' U+00D7
                    cntCharLen = 1
                Case "C3B7" ' U+00f7
                    cntCharLen = 1
                Case "C2B0" ' U+00B0
                    cntCharLen = 1
                Case "C2A7" ' U+00A7
                    cntCharLen = 1
                Case "C2B6" ' U+00B6
                    cntCharLen = 1

                ' Three-byte sequences in these ranges count as 1 instead of the default 2.
                Case "EFBDA1" To "EFBDBF" ' FF61 - FF7F
                    cntCharLen = 1
                Case "EFBE80" To "EFBE9F" ' FF80 - FF9F
                    cntCharLen = 1
                Case Else
                    ' iLen is 1, 2 or 3 as passed by cntStrLen, because four-byte sequences never
                    ' reach this function.
                    Select Case iLen
                        Case 1
                            cntCharLen = 1
                        Case 2
                            cntCharLen = 1
                        Case 3
                            cntCharLen = 2
                    End Select
            End Select

        End Function

        ''' <summary>
        ''' ASCIIコードかどうか
        ''' </summary>
        ''' <param name="strCheckValue">チェック対象値</param>
        ''' <returns>対象値がASCIIコードのみならTrue</returns>
        ''' <remarks></remarks>
        Private Shared Function IsAscii(ByVal strCheckValue As String) As Boolean
            ' Starts True and turns False at the first UTF-8 byte above 127. Every non-ASCII
            ' character encodes only to such bytes, so finding one is enough to reject, and an
            ' empty string yields no bytes and stays True.
            IsAscii = True

            Dim arrWk() As Byte = System.Text.Encoding.UTF8.GetBytes(strCheckValue)
            Dim intCheck As Integer

            For intCheck = 0 To UBound(arrWk)
                If arrWk(intCheck) < 0 Or arrWk(intCheck) > 127 Then
                    IsAscii = False
                    Exit For
                End If
            Next intCheck

            arrWk = Nothing
        End Function


        ''' <summary>
        ''' 半角英数のチェックを行う
        ''' </summary>
        ''' <param name="strCheckValue">チェック対象文字列</param>
        ''' <param name="bInSpace">スペースを許可するか([True]:許可する/[False]:しない)</param>
        ''' <returns>True:チェック対象が半角英数 False:チェック対象に半角英数以外がある</returns>
        ''' <remarks></remarks>
        Private Shared Function IsAlphabetOrNumerical(ByVal strCheckValue As String, ByVal bInSpace As Boolean) As Boolean
            ' Starts True and turns False at the first byte outside the allowed ranges, so an
            ' empty string yields True.
            IsAlphabetOrNumerical = True

            Dim iLowerLimit As Byte

            ' 基準の範囲を設定
            If bInSpace = True Then
                ' A lower bound of 32 admits the space byte and 33 rejects it; the next clause in
                ' the test only rejects bytes above 32, so it never touches the space.
                iLowerLimit = 32
            Else
                iLowerLimit = 33
            End If

            Dim arrWk() As Byte = System.Text.Encoding.UTF8.GetBytes(strCheckValue)
            Dim intCheck As Integer
            ' Accepted bytes are 48-57, 65-90, 97-122 and, when allowed, 32. And binds tighter
            ' than Or, so each pair reads as one excluded gap, and anything above 122, including
            ' every non-ASCII UTF-8 byte, fails. For example, "ab 1" fails with bInSpace False but
            ' passes with True, and "a_b" always fails on byte 95.
            For intCheck = 0 To UBound(arrWk)
                ' 指定された範囲外の場合は文字列として認めない
                If arrWk(intCheck) < iLowerLimit Or _
                            arrWk(intCheck) > 32 And arrWk(intCheck) < 48 Or _
                            arrWk(intCheck) > 57 And arrWk(intCheck) < 65 Or _
                            arrWk(intCheck) > 90 And arrWk(intCheck) < 97 Or _
                            arrWk(intCheck) > 122 Then
                    IsAlphabetOrNumerical = False
                    Exit For
                End If
            Next intCheck
            arrWk = Nothing
        End Function

    End Class
End Namespace
