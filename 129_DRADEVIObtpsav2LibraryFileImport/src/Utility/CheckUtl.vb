' Validates text field values and reports why a value is rejected. It checks dotted IPv4
' addresses, password-like values, digit-only numbers with an optional value range, and general
' strings with length and character-class limits. Each check returns True or False and writes the
' reason into the ByRef FFixed.EChkErrorCode. Empty optional values return True without touching
' that code, so the caller's earlier value survives. Length limits are not String.Length but a
' weighted count from cntStrLen/cntCharLen over the UTF-8 bytes. chkIPAddress relies on the range
' overload of chkNumeric, which first runs the plain chkNumeric.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v2.Library.FileImportLibV23.Constant

''' <summary>
''' ファイルインポートアセンブリ用のチェック用クラス
''' </summary>
''' <remarks></remarks>
Namespace Utility
    Friend Class CheckUtl

        ''' <summary>
        ''' IPアドレスを元に、IPアドレスかどうかをチェックする
        ''' </summary>
        ''' <param name="strCheckValue">チェック文字列</param>
        ''' <param name="enmErrorCode">エラーコード</param>
        ''' <returns>True:チェックOK False:チェックNG</returns>
        ''' <remarks></remarks>
        Friend Shared Function chkIPAddress(ByVal strCheckValue As String, ByRef enmErrorCode As FFixed.EChkErrorCode) As Boolean

            ' VB string "=" treats Nothing as equal to "", so a Nothing address is also reported
            ' as NECESSARY.
            If strCheckValue = "" Then
                '空ならエラー
                enmErrorCode = FFixed.EChkErrorCode.NECESSARY
                Return False
            End If

            ' "1.2.3" splits into three parts (upper bound 2) and "1.2.3.4.5" into five, so both
            ' fail the next test; "1..2.3" has four parts, but its empty part fails chkNumeric
            ' below.
            Dim strsTemp() As String = strCheckValue.Split(New Char() {"."c})

            If strsTemp.GetUpperBound(0) <> 3 Then
                'ドットが3つでなければエラー
                enmErrorCode = FFixed.EChkErrorCode.IP_FORMAT
                Return False
            End If

            Dim iCounter As Integer
            For iCounter = 0 To 3
                ' Each octet must be required, at most 3 counted characters, ASCII digits only and
                ' 0 to 255. Whatever specific code chkNumeric set (NECESSARY, MAX_LENGTH, NUMERIC,
                ' RANGE) is replaced by IP_FORMAT, so "256" ends as IP_FORMAT, not RANGE.
                If chkNumeric(strsTemp(iCounter), True, 3, 0, 255, enmErrorCode) = False Then
                    enmErrorCode = FFixed.EChkErrorCode.IP_FORMAT
                    Return False
                End If
                ' A single "0" octet is accepted, but "01" or "007" is rejected because only
                ' multi-character octets are tested for a leading zero.
                If strsTemp(iCounter).Length > 1 Then
                    If strsTemp(iCounter).Substring(0, 1) = "0" Then
                        '00xは許さない
                        enmErrorCode = FFixed.EChkErrorCode.IP_FORMAT
                        Return False
                    End If
                End If
            Next

            enmErrorCode = FFixed.EChkErrorCode.NONE
            Return True

        End Function

        ''' <summary>
        ''' パスワードや、アドレスなど特殊な文字が利用できる項目の為の
        ''' チェック関数。引用符とスペースと+は使えない。
        ''' </summary>
        ''' <param name="strCheckValue">チェック文字列</param>
        ''' <param name="enmErrorCode">エラーコード</param>
        ''' <returns>入力可・エラー</returns>
        ''' <remarks></remarks>
        Friend Shared Function chkPassword(ByVal strCheckValue As String, ByRef enmErrorCode As FFixed.EChkErrorCode) As Boolean
            '指定なし
            If strCheckValue = "" Then
                ' An empty value is valid here, unlike the required checks, and it sets NONE.
                enmErrorCode = FFixed.EChkErrorCode.NONE
                Return True
            End If
            '空でない場合禁止文字が含まれていないかチェック
            If strCheckValue = "\0" Then
                '"\0"は許さない
                enmErrorCode = FFixed.EChkErrorCode.YEN_ZERO
                Return False
            Else
                ' Only space, double quote and plus are refused; every other character, including
                ' non-ASCII ones, passes.
                If (strCheckValue.IndexOf(" "c) > -1) OrElse (strCheckValue.IndexOf(""""c) > -1) OrElse (strCheckValue.IndexOf("+"c) > -1) Then
                    enmErrorCode = FFixed.EChkErrorCode.PROHIBITION
                    Return False
                End If
            End If
            enmErrorCode = FFixed.EChkErrorCode.NONE
            Return True

        End Function

        ''' <summary>
        ''' 数値が入っているかどうかをチェックする
        ''' </summary>
        ''' <param name="strCheckValue">チェック文字列</param>
        ''' <param name="blnNecessary">if true then necessary,if false then not necessary</param>
        ''' <param name="intMaxLength">文字長最大</param>
        ''' <param name="enmErrorCode">エラーコード</param>
        ''' <returns>True:チェックOK False:チェックNG</returns>
        ''' <remarks></remarks>
        Friend Shared Function chkNumeric(ByVal strCheckValue As String, ByVal blnNecessary As Boolean, ByVal intMaxLength As Integer, ByRef enmErrorCode As FFixed.EChkErrorCode) As Boolean

            If blnNecessary = True AndAlso strCheckValue = "" Then
                enmErrorCode = FFixed.EChkErrorCode.NECESSARY
                Return False
            End If

            ' An optional empty value returns here without setting enmErrorCode, leaving whatever
            ' value the caller passed in.
            If strCheckValue = "" Then
                Return True
            End If

            ' For ASCII digits each byte counts 1, so the limit equals the digit count. Full-width
            ' digits weigh 2 each and would fail the digit loop anyway.
            If intMaxLength < cntStrLen(System.Text.Encoding.UTF8.GetBytes(strCheckValue)) Then
                enmErrorCode = FFixed.EChkErrorCode.MAX_LENGTH
                Return False
            End If

            Dim intCounter As Integer

            ' Only ASCII 0 to 9 pass, so "-1", "1.5" and " 1" all give NUMERIC.
            For intCounter = 0 To strCheckValue.Length - 1
                Select Case strCheckValue.Chars(intCounter)
                    Case "0"c, "1"c, "2"c, "3"c, "4"c, "5"c, "6"c, "7"c, "8"c, "9"c
                        Continue For
                    Case Else
                        enmErrorCode = FFixed.EChkErrorCode.NUMERIC
                        Return False
                End Select
            Next

            enmErrorCode = FFixed.EChkErrorCode.NONE
            Return True

        End Function

        ''' <summary>
        ''' 数値が指定された範囲に入っているか、それと、数字が入っているか、
        ''' 必要な項目かどうかを調べる
        ''' </summary>
        ''' <param name="strCheckValue">チェック文字列</param>
        ''' <param name="blnNecessary">if true then necessary,if false then not necessary</param>
        ''' <param name="intMaxLength">文字長最大</param>
        ''' <param name="intMinValue">最小値</param>
        ''' <param name="intMaxValue">最大値</param>
        ''' <param name="enmErrorCode">エラーコード</param>
        ''' <returns>True:チェックOK False:チェックNG</returns>
        ''' <remarks></remarks>
        Friend Shared Function chkNumeric(ByVal strCheckValue As String, ByVal blnNecessary As Boolean, ByVal intMaxLength As Integer, ByVal intMinValue As Integer, _
                                 ByVal intMaxValue As Integer, ByRef enmErrorCode As FFixed.EChkErrorCode) As Boolean

            ' The base overload has already set the error code on failure, so it is passed back
            ' unchanged.
            If Not chkNumeric(strCheckValue, blnNecessary, intMaxLength, enmErrorCode) Then
                Return False
            End If

            '未入力で任意項目の場合は範囲チェックしない
            If strCheckValue = "" Then
                Return True
            End If

            '数値が入っている、文字列が入っていない。

            If CInt(strCheckValue) < intMinValue Or CInt(strCheckValue) > intMaxValue Then
                enmErrorCode = FFixed.EChkErrorCode.RANGE
                Return False
            Else
                enmErrorCode = FFixed.EChkErrorCode.NONE
            End If

            Return True

        End Function

        ''' <summary>
        ''' 文字列をチェックする。ただし、指定された文字数まで   
        ''' </summary>
        ''' <param name="strCheckValue">チェック文字列</param>
        ''' <param name="blnNecessary">if true then necessary,if false then not necessary</param>
        ''' <param name="intMaxLength">文字長最大長</param>
        ''' <param name="blnAscii">true:Ascii false:ascii except</param>
        ''' <param name="blnAlphabetOrNum">true:alphabetornum false:all</param>
        ''' <param name="blnAlphabetOrNumSpaceOK">alphabetornum and space(0x20) is ok</param>
        ''' <param name="enmErrorCode">エラーコード</param>
        ''' <returns>True:チェックOK False:チェックNG</returns>
        ''' <remarks></remarks>
        Friend Shared Function chkString(ByVal strCheckValue As String, ByVal blnNecessary As Boolean, ByVal intMaxLength As Integer, ByVal blnAscii As Boolean, ByVal blnAlphabetOrNum As Boolean, ByVal blnAlphabetOrNumSpaceOK As Boolean, _
                                    ByRef enmErrorCode As FFixed.EChkErrorCode) As Boolean

            If blnNecessary = True AndAlso strCheckValue = "" Then
                enmErrorCode = FFixed.EChkErrorCode.NECESSARY
                Return False
            End If

            If strCheckValue = "" Then
                Return True
            End If

            ' Length uses the same weighted count as chkNumeric, so "あい" counts 4 and fails an
            ' intMaxLength of 3.
            If intMaxLength < cntStrLen(System.Text.Encoding.UTF8.GetBytes(strCheckValue)) Then
                enmErrorCode = FFixed.EChkErrorCode.MAX_LENGTH
                Return False
            End If

            ' blnAlphabetOrNum takes precedence, and blnAscii is only consulted when it is False.
            ' The space flag matters only in alphanumeric mode, and with both flags False any
            ' characters pass once the length check succeeds.
            If blnAlphabetOrNum Then
                If IsAlphabetOrNumerical(strCheckValue, blnAlphabetOrNumSpaceOK) Then
                Else
                    enmErrorCode = FFixed.EChkErrorCode.ALPHABET_OR_NUM
                    Return False
                End If
            Else
                If blnAscii Then
                    If IsAscii(strCheckValue) Then
                    Else
                        enmErrorCode = FFixed.EChkErrorCode.ASCII
                        Return False
                    End If
                End If
            End If

            enmErrorCode = FFixed.EChkErrorCode.NONE

            Return True

        End Function

        ''' <summary>
        ''' 文字数のカウント
        ''' </summary>
        ''' <param name="byt">文字数カウント対象バイト配列</param>
        ''' <returns>文字数</returns>
        ''' <remarks>byt()内の全文字列の文字数を取得する。
        ''' 半角、全角文字数は構わない</remarks>
        Private Shared Function cntStrLen(ByVal byt() As Byte) As Integer
            ' Walks the UTF-8 bytes by lead byte. 1- and 2-byte sequences count 1, most 3-byte
            ' ones 2, and 4-byte ones a fixed 2. Bytes 80 to BF and F8 to FF count 1 each.
            ' Example: "aあ" is 61 E3 81 82, giving 1 + 2 = 3.
            Dim iLen As Integer = 0
            ' If a lead byte claims more bytes than remain, cntCharLen indexes past the end and
            ' throws. The empty Catch then returns the count so far without that character. Input
            ' from Encoding.UTF8.GetBytes always has complete sequences.
            Try
                Dim iMax As Integer = byt.GetUpperBound(0)

                If 0 <= iMax Then
                    Dim iCounter As Integer = 0
                    Do
                        Select Case byt(iCounter)
                            ' 1Byte
                            Case &H0 To &H7F
                                iLen += cntCharLen(1, iCounter, byt)
                                iCounter += 1
                                ' 2Byte
                            Case &HC0 To &HDF
                                iLen += cntCharLen(2, iCounter, byt)
                                iCounter += 2
                                ' 3Byte
                            Case &HE0 To &HEF
                                iLen += cntCharLen(3, iCounter, byt)
                                iCounter += 3
                                ' 4Byte
                            Case &HF0 To &HF7
                                iLen += 2
                                iCounter += 4
                            Case Else
                                iLen += 1
                                iCounter += 1
                        End Select
                        ' The counter can jump past the last index by up to 3, so the exit test is
                        ' "greater than" rather than "equal".
                        If iMax < iCounter Then
                            Exit Do
                        End If
                    Loop
                End If
            Catch ex As Exception
            End Try
            Return iLen
        End Function

        ''' <summary>
        ''' 各文字列が何文字かつじつまを合わす為に計算
        ''' </summary>
        ''' <param name="iLen">文字長</param>
        ''' <param name="iPos">開始位置</param>
        ''' <param name="byt">判定文字列</param>
        ''' <returns>文字数</returns>
        ''' <remarks></remarks>
        Private Shared Function cntCharLen(ByVal iLen As Integer, ByVal iPos As Integer, ByVal byt() As Byte) As Integer

            Dim iRet As Integer
            Dim strBytes As String = ""

            Dim iCounter As Integer
            For iCounter = 1 To iLen
                ' Builds the sequence as uppercase two-digit hex, for example bytes C2 B0 become
                ' "C2B0". Right pads single-digit values such as 7 to "07".
                strBytes += Right("0" + Hex(byt(iPos + iCounter - 1)).ToUpper(), 2)
            Next

            Select Case strBytes
                Case "C2B4"
                    ' アキュートアクセント　１文字
                    iRet = 1
                Case "C2A8"
                    ' ダイエレシス　１文字
                    iRet = 1
                Case "C2B1"
                    ' プラスマイナス記号 １文字
                    iRet = 1
                Case "C397"
                    ' 掛ける記号　乗法記号 １文字
                    iRet = 1
                Case "C3B7"
                    ' 割る記号　除法記号 １文字
                    iRet = 1
                Case "C2B0"
                    ' 度 １文字
                    iRet = 1
                Case "C2A7"
                    ' 節記号 １文字
                    iRet = 1
                Case "C2B6"
                    ' パラグラフ、段落記号 １文字
                    iRet = 1
                ' All strings here are six uppercase hex digits, so the string range comparison
                ' follows numeric order. Half-width katakana and punctuation (U+FF61 to U+FF9F),
                ' though 3 bytes in UTF-8, weigh 1 like single-byte characters.
                Case "EFBDA1" To "EFBDBF"
                    ' 半角句読点・半角カタカナ（｡ 〜 ｿ）
                    iRet = 1
                Case "EFBE80" To "EFBE9F"
                    ' 半角カタカナ（ﾀ 〜 ﾟ）
                    iRet = 1
                Case Else
                    ' 上記の切り替えで判定出来なかったものはバイト長で判定
                    Select Case iLen
                        Case 1
                            iRet = 1
                        Case 2
                            iRet = 1
                        Case 3
                            iRet = 2
                    End Select
            End Select

            Return iRet

        End Function

        ''' <summary>
        ''' 文字列がAscii文字列かどうかを調べる 制御文字・エクスクラメーションマークから半角チルダまでの文字が対象
        ''' </summary>
        ''' <param name="strCheckValue">チェック文字列</param>
        ''' <returns>True:Ascii False:NOT Ascii</returns>
        ''' <remarks></remarks>
        Private Shared Function IsAscii(ByVal strCheckValue As String) As Boolean
            '制御文字・エクスクラメーションマークから半角チルダまでの文字が対象

            Dim blnOK As Boolean = True

            Dim byt() As Byte
            byt = System.Text.Encoding.UTF8.GetBytes(strCheckValue)

            ' For an empty string UBound is -1, the loop does not run and the result is True.
            For i As Integer = 0 To UBound(byt)
                ' Every byte of a non-ASCII character's UTF-8 form is 80 or higher, so the first
                ' such byte rejects the string. Control characters 00 to 1F pass.
                If byt(i) < &H0 Or byt(i) > &H7F Then
                    blnOK = False
                    Exit For
                End If
            Next
            Erase byt
            IsAscii = blnOK
        End Function

        ''' <summary>
        ''' 文字列が半角英数(＋半角スペース)かどうかを調べる
        ''' </summary>
        ''' <param name="strCheckValue">チェック文字列</param>
        ''' <param name="bInSpace">Spaceキーを含めるか？</param>
        ''' <returns>True:Ascii False:NOT Ascii</returns>
        ''' <remarks></remarks>
        Private Shared Function IsAlphabetOrNumerical(ByVal strCheckValue As String, ByVal bInSpace As Boolean) As Boolean
            'Asciiコードのアルファベット（大文字・小文字）、数字
            Dim bytFirstChar As Byte
            Dim blnOK As Boolean = True 'リターン値の定義
            ' With space allowed, the lowest accepted byte is 20 instead of 30 ('0'), which widens
            ' the first gap test below.
            If bInSpace = True Then
                bytFirstChar = &H20
            Else
                bytFirstChar = &H30
            End If

            Dim byt() As Byte
            byt = System.Text.Encoding.UTF8.GetBytes(strCheckValue)

            For i As Integer = 0 To UBound(byt)
                ' And binds tighter than Or, so this rejects any byte in a gap: below
                ' bytFirstChar, above it but below 30, 3A to 40, 5B to 60, or above 7A. With
                ' bInSpace False the second gap is empty. Example: "ab 1" passes with space
                ' allowed, while "a_b" fails on 5F.
                If byt(i) < bytFirstChar Or byt(i) > bytFirstChar And byt(i) < &H30 Or byt(i) > &H39 And byt(i) < &H41 Or byt(i) > &H5A And byt(i) < &H61 Or byt(i) > &H7A Then
                    blnOK = False
                    Exit For
                End If
            Next

            Erase byt
            IsAlphabetOrNumerical = blnOK
        End Function

    End Class
End Namespace
