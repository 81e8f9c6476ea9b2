' Validates input strings. Each check returns True when the value passes and False otherwise, and
' writes a code from FFixed.EChkErrorCode into the ByRef argument. The general checks run in a
' fixed order: required first, then a length limit, then a character or value test, and they stop
' at the first failure. Length limits are not counted in characters. The value is turned into
' UTF-8 bytes, and cntStrLen walks them, asking cntCharLen for a width of one or two per
' character. chkIPAddress is built on the range-checked chkNumeric, which reuses the plain
' chkNumeric, so the IP check inherits its empty, length and digit rules.
Imports System.Text
Imports DRADEVIO.bt.psa.v3.Library.LDAPImportLibEmPPh10.Constant

Namespace Utility
    Friend Class CheckUtl

        '*********************************************************************************
        '　機能：IPアドレスのチェックを行う
        '　引数：String    (I)   入力テキスト
        '       enmErrorCode EchkErrorCode (O) エラーコード領域
        ' 戻り値：Boolean        True:エラーなし、False:エラーあり
        '　機能説明：IPアドレスの必須・最小文字数・数値のチェックを行う。
        '*********************************************************************************
        Friend Shared Function chkIPAddress(ByVal strCheckValue As String, _
                                                     ByRef enmErrorCode As FFixed.EChkErrorCode) As Boolean
            ' 必須チェック
            If strCheckValue = "" Then
                ' An empty address is reported as NECESSARY, the only failure in this function
                ' that is not IP_FORMAT.
                enmErrorCode = FFixed.EChkErrorCode.NECESSARY
                chkIPAddress = False
                Exit Function
            End If

            ' 文字列分割
            Dim strBuf As String() = strCheckValue.Split("."c)
            ' Split keeps empty parts, so four parts means exactly three dots. "1.2.3" gives an
            ' upper bound of 2 and "1.2.3.4.5" gives 4, and both are IP_FORMAT. "1..2.3" passes
            ' here but fails on its empty part below.
            If strBuf.GetUpperBound(0) <> 3 Then
                enmErrorCode = FFixed.EChkErrorCode.IP_FORMAT
                chkIPAddress = False
                Exit Function
            End If

            Dim i As Integer
            For i = 0 To 3
                ' 数値チェック
                If Not chkNumeric(strBuf(i), True, 3, 0, 255, enmErrorCode) Then
                    enmErrorCode = FFixed.EChkErrorCode.IP_FORMAT
                    chkIPAddress = False
                    Exit Function
                End If
                ' 値チェック
                If strBuf(i).Length > 1 Then
                    ' A leading zero is refused only when the part has more than one character, so
                    ' "0" is accepted but "00" and "010" fail. This runs after the numeric check,
                    ' so the part is already known to be digits.
                    If strBuf(i).Substring(0, 1) = "0" Then
                        enmErrorCode = FFixed.EChkErrorCode.IP_FORMAT
                        chkIPAddress = False
                        Exit Function
                    End If
                End If
            Next

            enmErrorCode = FFixed.EChkErrorCode.NONE
            chkIPAddress = True
        End Function

        '*********************************************************************************
        '　機能：パスワードのチェックを行う
        '　引数：String    (I)   入力テキスト
        '       enmErrorCode EChkErrorCode (O) エラーコード領域
        ' 戻り値：Boolean        True:エラーなし、False:エラーあり
        '　機能説明：パスワードの禁則文字チェックを行う。
        '*********************************************************************************
        Friend Shared Function chkPassword(ByVal strCheckValue As String, _
                                                    ByRef enmErrorCode As FFixed.EChkErrorCode) As Boolean
            ' 空文字なら必須チェックと同じ内容なのでOKとする
            If strCheckValue = "" Then
                ' An empty password passes with NONE; whether it is required is not decided here.
                enmErrorCode = FFixed.EChkErrorCode.NONE
                chkPassword = True
                Exit Function
            End If

            ' 禁則文字チェック
            If strCheckValue = "\0" Then
                ' Only a value that is exactly the two characters backslash and zero gets
                ' YEN_ZERO. A longer password containing that pair passes this branch.
                enmErrorCode = FFixed.EChkErrorCode.YEN_ZERO
                chkPassword = False
                Exit Function
            ElseIf (strCheckValue.IndexOf(" "c) > -1) OrElse (strCheckValue.IndexOf(""""c) > -1) Then
                ' A half-width space or a double quote anywhere in the value fails with
                ' PROHIBITION; tabs and other whitespace are not tested.
                enmErrorCode = FFixed.EChkErrorCode.PROHIBITION
                chkPassword = False
                Exit Function
            ElseIf strCheckValue.IndexOf("+"c) > -1 Then
                ' A plus sign gets the same PROHIBITION code, so the caller cannot tell which
                ' forbidden character was found.
                enmErrorCode = FFixed.EChkErrorCode.PROHIBITION
                chkPassword = False
                Exit Function
            End If

            enmErrorCode = FFixed.EChkErrorCode.NONE
            chkPassword = True
        End Function

        '*********************************************************************************
        '　機能：数値のチェックを行う
        '　引数：String    (I)   入力テキスト
        '       Boolean   (I)   必須入力(True:必須, False:任意)
        '       Integer   (I)   最大文字数（※バイト数）
        '       enmErrorCode    (O) エラーコード格納場所
        ' 戻り値：Boolean        True:エラーなし、False:エラーあり
        '　機能説明：数値項目の必須・最大文字数・数値のチェックを行う。
        '*********************************************************************************
        Friend Shared Function chkNumeric(ByVal strCheckValue As String, _
                                                   ByVal blnNecessary As Boolean, _
                                                   ByVal intMaxLength As Integer, _
                                                   ByRef enmErrorCode As FFixed.EChkErrorCode) As Boolean
            ' 入力必須チェック
            If blnNecessary AndAlso strCheckValue = "" Then
                enmErrorCode = FFixed.EChkErrorCode.NECESSARY
                chkNumeric = False
                Exit Function
            End If

            '未入力なら必須入力と数値の判定を抜ける
            If strCheckValue = "" Then
                ' An optional empty value returns True here without writing enmErrorCode, so the
                ' argument keeps the value the caller passed in.
                chkNumeric = True
                Exit Function
            End If

            ' 最大文字数チェック
            If intMaxLength < cntStrLen(System.Text.Encoding.UTF8.GetBytes(strCheckValue)) Then
                ' The limit is compared with the width from cntStrLen, not with Length. "255"
                ' counts 3 and passes a limit of 3, while one three-byte UTF-8 character such as a
                ' kanji counts 2.
                enmErrorCode = FFixed.EChkErrorCode.MAX_LENGTH
                chkNumeric = False
                Exit Function
            End If

            ' 入力値が数値であるかのチェック
            Dim i As Integer
            ' Only the characters 0 to 9 pass. Signs, decimal points, spaces and full-width digits
            ' all give NUMERIC, so "-1" fails here before any range check.
            For i = 0 To strCheckValue.Length - 1
                Select Case strCheckValue.Chars(i)
                    ' The empty Case body lets a digit through to the next character.
                    Case Chr(48) To Chr(57)
                    Case Else
                        enmErrorCode = FFixed.EChkErrorCode.NUMERIC
                        chkNumeric = False
                        Exit Function
                End Select
            Next i

            enmErrorCode = FFixed.EChkErrorCode.NONE
            chkNumeric = True
        End Function

        '*********************************************************************************
        '　機能：数値のチェックを行う
        '　引数：String    (I)   入力テキスト
        '       Boolean   (I)   必須入力(True:必須, False:任意)
        '       Integer   (I)   最大文字数（※バイト数）
        '       Integer   (I)   最小数値
        '       Integer   (I)   最大数値
        '       enmErrorCode    (O) エラーコード格納場所
        ' 戻り値：Boolean        True:エラーなし、False:エラーあり
        '　機能説明：数値項目の必須・最大文字数・数値範囲のチェックを行う。
        '*********************************************************************************
        Friend Shared Function chkNumeric(ByVal strCheckValue As String, _
                                                   ByVal blnNecessary As Boolean, _
                                                   ByVal intMaxLength As Integer, _
                                                   ByVal intMinValue As Integer, _
                                                   ByVal intMaxValue As Integer, _
                                                   ByRef enmErrorCode As FFixed.EChkErrorCode) As Boolean
            ' The required, width and digit checks run first; on failure their error code is left
            ' in place and passed back.
            If Not chkNumeric(strCheckValue, blnNecessary, intMaxLength, enmErrorCode) Then
                chkNumeric = False
                Exit Function
            End If

            '範囲チェック
            If CInt(strCheckValue) < intMinValue Or CInt(strCheckValue) > intMaxValue Then
                ' Both bounds are inclusive: with 0 and 255, "0" and "255" pass and "256" gives
                ' RANGE.
                enmErrorCode = FFixed.EChkErrorCode.RANGE
                chkNumeric = False
                Exit Function
            End If

            enmErrorCode = FFixed.EChkErrorCode.NONE
            chkNumeric = True
        End Function

        '*********************************************************************************
        '　機能：文字列のチェックを行う
        '　引数：String    (I)   入力テキスト
        '       Boolean   (I)   必須入力(True:必須, False:任意)
        '       Integer   (I)   最大文字数（※バイト数）
        '       Boolean   (I)   半角入力(True:半角のみ, False:チェックしない)
        '       Boolean   (I)   英数入力(True:英数のみ, False:チェックしない)
        '       Boolean   (I)   スペース入力(True:スペースを入力可, False:入力不可（英数入力のみ有効）)
        '       enmErrorCode    (O) エラーコード格納場所
        ' 戻り値：Boolean        True:エラーなし、False:エラーあり
        '　機能説明：文字列項目の必須・最大文字数・半角・英数のチェックを行う。
        '*********************************************************************************
        Friend Shared Function chkString(ByVal strCheckValue As String, _
                                                  ByVal blnNecessary As Boolean, _
                                                  ByVal intMaxLength As Integer, _
                                                  ByVal blnAscii As Boolean, _
                                                  ByVal blnAlphabetOrNum As Boolean, _
                                                  ByVal blnAlphabetOrNumSpaceOK As Boolean, _
                                                  ByRef enmErrorCode As FFixed.EChkErrorCode) As Boolean
            ' 入力必須チェック
            If blnNecessary AndAlso strCheckValue = "" Then
                enmErrorCode = FFixed.EChkErrorCode.NECESSARY
                chkString = False
                Exit Function
            End If

            '未入力なら必須入力と数値の判定を抜ける
            If strCheckValue = "" Then
                ' An optional empty value returns True before the length and character tests,
                ' without writing enmErrorCode.
                chkString = True
                Exit Function
            End If

            ' 最大文字数チェック
            If intMaxLength < cntStrLen(System.Text.Encoding.UTF8.GetBytes(strCheckValue)) Then
                enmErrorCode = FFixed.EChkErrorCode.MAX_LENGTH
                chkString = False
                Exit Function
            End If

            ' When blnAlphabetOrNum is True, the letter-and-digit test replaces the ASCII test, so
            ' blnAscii is ignored; blnAlphabetOrNumSpaceOK only matters on this branch.
            If blnAlphabetOrNum Then
                '英数のみ入力チェック
                If Not IsAlphabetOrNumerical(strCheckValue, blnAlphabetOrNumSpaceOK) Then
                    enmErrorCode = FFixed.EChkErrorCode.ALPHABET_OR_NUM
                    chkString = False
                    Exit Function
                End If
            Else
                '半角入力チェック
                If blnAscii = True Then
                    ' Any byte above 127 in the UTF-8 form, which every full-width or accented
                    ' character produces, gives ASCII.
                    If Not IsAscii(strCheckValue) = True Then
                        enmErrorCode = FFixed.EChkErrorCode.ASCII
                        chkString = False
                        Exit Function
                    End If
                End If
            End If

            enmErrorCode = FFixed.EChkErrorCode.NONE
            chkString = True
        End Function

        '*********************************************************************************
        '　機能：１文字の長さを取得する
        '　引数：Byte(I)   バイト配列
        ' 戻り値：Integer        文字数
        '　機能説明：指定のバイト配列から文字列の長さを取得する。
        '*********************************************************************************
        Private Shared Function cntStrLen(ByVal byt() As Byte) As Integer
            Dim intRet As Integer
            ' If anything in the loop throws, for example cntCharLen reading past the end of a
            ' cut-off sequence, the exception is swallowed and the width counted so far is
            ' returned.
            Try
                intRet = 0

                ' An empty array has an upper bound of -1, so the loop is skipped and the width is
                ' 0.
                Dim cntLast As Integer = byt.GetUpperBound(0)
                If cntLast >= 0 Then
                    Dim cnt As Integer = 0
                    Dim byt1 As Byte
                    ' Example: for "aあ" the bytes are 61 and then three bytes starting with E3,
                    ' which gives a width of 1 + 2 = 3.
                    Do
                        byt1 = byt(cnt)
                        ' The lead byte decides how many bytes the character takes in UTF-8: up to
                        ' 7F is one byte, C0 to DF starts two, E0 to EF starts three, and F0 to F7
                        ' starts four.
                        If byt1 >= &H0 AndAlso byt1 <= &H7F Then
                            intRet = intRet + cntCharLen(1, cnt, byt)
                            cnt = cnt + 1
                        ElseIf byt1 >= &HC0 AndAlso byt1 <= &HDF Then
                            intRet = intRet + cntCharLen(2, cnt, byt)
                            cnt = cnt + 2
                        ElseIf byt1 >= &HE0 AndAlso byt1 <= &HEF Then
                            intRet = intRet + cntCharLen(3, cnt, byt)
                            cnt = cnt + 3
                        ElseIf byt1 >= &HF0 AndAlso byt1 <= &HF7 Then
                            ' A four-byte character counts as width 2 without asking cntCharLen.
                            intRet = intRet + 2
                            cnt = cnt + 4
                        Else
                            ' Any other lead byte, such as a stray continuation byte, counts 1 and
                            ' moves on by a single byte.
                            intRet = intRet + 1
                            cnt = cnt + 1
                        End If
                        ' The loop ends as soon as cnt passes the last index, whether it lands
                        ' just after it or further on after a multi-byte jump.
                        If cnt > cntLast Then
                            Exit Do
                        End If
                    Loop
                End If

            Catch ex As Exception

            End Try
            cntStrLen = intRet
        End Function

        '*********************************************************************************
        '　機能：カウントしている文字が送り先表で制限されているJISコードかチェックし、
        '　      文字数を返す。
        '　引数：iLen      (I)   1文字目のバイト数
        '       iPos       (I)   カウントしている文字列のシフト位置
        '       byt()      (I)   バイト配列
        ' 戻り値：Integer        文字数
        '　機能説明：指定の文字が送り先表で制限されているJISコードかチェックし、文字数を返す。
        '*********************************************************************************
        Private Shared Function cntCharLen(ByVal iLen As Integer, ByVal iPos As Integer, ByVal byt() As Byte) As Integer
            Dim HexCode As String = ""
            Dim i As Integer

            ' Builds the character's bytes as upper-case hex, two digits per byte; for example C3
            ' and 97 become "C397". The fixed width keeps the string ranges below in the same
            ' order as the byte values.
            For i = 1 To iLen
                HexCode = HexCode & Right("0" & Hex(byt(iPos + i - 1)).ToUpper(), 2)
            Next

            ' The listed two-byte codes give 1, the same as the two-byte default. Only the two
            ' three-byte ranges change the result, counting 1 instead of 2.
            Select Case HexCode
                Case "C2B4"
                    cntCharLen = 1
                Case "C2A8"
                    cntCharLen = 1
                Case "C2B1"
                    cntCharLen = 1
                Case "C397"
                    cntCharLen = 1
                Case "C3B7"
                    cntCharLen = 1
                Case "C2B0"
                    cntCharLen = 1
                Case "C2A7"
                    cntCharLen = 1
                Case "C2B6"
                    cntCharLen = 1
                Case "EFBDA1" To "EFBDBF"
                    cntCharLen = 1
                Case "EFBE80" To "EFBE9F"
                    cntCharLen = 1
                Case Else
                    ' Default width: one- and two-byte characters count 1 and three-byte
                    ' characters count 2. cntStrLen only calls this with iLen of 1, 2 or 3.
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

        '*********************************************************************************
        '　機能：半角チェック
        '　引数：strCheckValue (I)   対象文字列
        ' 戻り値：Boolean        True:エラーなし、False:エラーあり
        '*********************************************************************************
        Private Shared Function IsAscii(ByVal strCheckValue As String) As Boolean
            Dim bIs = True
            Dim byt() As Byte
            byt = System.Text.Encoding.UTF8.GetBytes(strCheckValue)

            Dim i As Integer
            ' An empty string yields no bytes, so the loop does not run and the result is True.
            For i = 0 To UBound(byt)
                If byt(i) < 0 Or byt(i) > 127 Then
                    bIs = False
                    Exit For
                End If
            Next

            Erase byt
            IsAscii = bIs
        End Function

        '*********************************************************************************
        '　機能：英数字のみチェック
        '　引数：strCheckValue          (I)   対象文字列
        '         bInSpace                (I)   スペース有無
        ' 戻り値：Boolean        True:エラーなし、False:エラーあり
        '*********************************************************************************
        Private Shared Function IsAlphabetOrNumerical(ByVal strCheckValue As String, _
                                                      ByVal bInSpace As Boolean) As Boolean
            Dim bIs = True
            Dim byt() As Byte
            Dim iSpace As Byte
            ' iSpace is the lowest byte allowed. With 32 the space itself is admitted; with 48 the
            ' space falls below the limit and fails.
            If bInSpace Then
                iSpace = 32
            Else
                iSpace = 48
            End If
            byt = System.Text.Encoding.UTF8.GetBytes(strCheckValue)
            Dim i As Integer
            For i = 0 To UBound(byt)
                '(0～9,A～Z,a～z [,スペース])以外を引っかける
                If byt(i) < iSpace Or (byt(i) > iSpace And byt(i) < 48) Or byt(i) > 57 And byt(i) < 65 Or byt(i) > 90 And byt(i) < 97 Or byt(i) > 122 Then
                    bIs = False
                    Exit For
                End If
            Next
            Erase byt
            IsAlphabetOrNumerical = bIs
        End Function
    End Class
End Namespace
