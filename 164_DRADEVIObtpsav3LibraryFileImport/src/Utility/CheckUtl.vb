' Validates entered text such as IP addresses, passwords, numbers and general strings, returning
' True when a value is acceptable and reporting the reason for rejection through a ByRef
' FFixed.EChkErrorCode. Each public check runs in a fixed order (required, then length, then
' content) and stops at the first failure. Lengths are measured as display width over the value's
' UTF-8 bytes: cntStrLen walks the byte sequences and CntCharLen decides whether each character is
' width 1 or 2. The range overload of chkNumeric builds on the basic one, and chkIPAddress applies
' the range overload to each dotted part.
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV30.Constant
Imports System.Text

Namespace Utility
''' <summary>
''' Every member is Shared and the class has no fields, so calls need no instance and share no
''' state; callers read the outcome from the Boolean result and the ByRef error code together.
''' </summary>
Friend Class CheckUtl

#Region "パブリックメソッド"

    '-------------------------------------------------------------------------------
    ' チェック処理(IPアドレス)
    '-------------------------------------------------------------------------------
    '[CheckUtl.chkIPAddress]
    '
    ' 機能
    ' チェック対象の文字が整合かどうか判定する
    '
    ' 引数
    ' strCheckValue : チェック対象の文字
    ' enmErrorCode  : エラーコード
    '
    ' 戻り値
    ' 処理結果 (True = 正常, False = エラーあり)
    '
    ' 備考 
    ' 
    '-------------------------------------------------------------------------------
    Friend Shared Function chkIPAddress( _
        ByVal strCheckValue As String, _
        ByRef enmErrorCode As FFixed.EChkErrorCode) As Boolean

        Dim strResult() As String
        Dim lngIdx As Integer

        '未入力の場合は必須エラーとする
        If strCheckValue = "" Then
            enmErrorCode = FFixed.EChkErrorCode.NECESSARY
            Return False
        End If

        'IPアドレス形式に合っているかチェックする
        '   デフォルトゲートウェイのIPアドレスに「000.000.000.000」のようにゼロ埋めは許容しないため、ゼロ埋めチェックを行う
        strResult = strCheckValue.Split(New Char() {"."c})
        ' Split yields one more element than the number of dots, so an upper bound of 3 means
        ' exactly three dots; "1.2.3" gives bound 2 and "1.2.3.4.5" gives 4, both IP_FORMAT.
        If strResult.GetUpperBound(0) <> 3 Then
            enmErrorCode = FFixed.EChkErrorCode.IP_FORMAT
            Return False
        End If

        'チェック
        '   各項目の数値としてのチェック
        '       「 」「+」などの記号はエラーとする
        '           0から255の範囲内かどうか
        '   数値チェック正常の場合は「00」や「00-0」といったゼロ始まりかどうか
        '
        For lngIdx = 0 To 3
            ' Each part must be present, at most 3 wide, only ASCII digits, and between 0 and 255
            ' inclusive; an empty part from "1..2.3" fails as NECESSARY and "256" as RANGE, but
            ' whatever code chkNumeric set is replaced by IP_FORMAT, so callers see one reason for
            ' any failing part.
            If chkNumeric(strResult(lngIdx), True, 3, 0, 255, enmErrorCode) = False Then
                enmErrorCode = FFixed.EChkErrorCode.IP_FORMAT
                Return False
            Else
                If strResult(lngIdx).Length > 1 Then
                    If strResult(lngIdx).Substring(0, 1) = "0" Then
                        enmErrorCode = FFixed.EChkErrorCode.IP_FORMAT
                        Return False
                    End If
                End If
            End If
        Next lngIdx

        ' Reached only when all four parts passed both the numeric and the leading-zero checks.
        enmErrorCode = FFixed.EChkErrorCode.NONE
        Return True

    End Function

    '-------------------------------------------------------------------------------
    ' チェック処理(パスワード)
    '-------------------------------------------------------------------------------
    '[CheckUtl.chkPassword]
    '
    ' 機能
    ' チェック対象の文字が整合かどうか判定する
    '
    ' 引数
    ' strCheckValue : チェック対象の文字
    ' enmErrorCode  : エラーコード
    '   NONE = エラーなし
    '   PROHIBITION = 禁止文字
    '
    ' 戻り値
    ' 処理結果 (True = 正常, False = エラーあり)
    '
    ' 備考 
    ' 
    '-------------------------------------------------------------------------------
    Friend Shared Function chkPassword( _
        ByVal strCheckValue As String, _
        ByRef enmErrorCode As FFixed.EChkErrorCode) As Boolean

        '未入力の場合は正常とする
        If strCheckValue = "" Then
            ' An empty password is valid and yields NONE, unlike chkIPAddress, where empty is
            ' NECESSARY.
            enmErrorCode = FFixed.EChkErrorCode.NONE
            Return True
        End If

        '「\0」で入力された場合はエラーとする
        If strCheckValue = "\0" Then
            ' The comparison is against the two characters backslash and zero, since Visual Basic
            ' string literals have no escapes; only an exact match fails here, so "a\0" goes on to
            ' the later checks.
            enmErrorCode = FFixed.EChkErrorCode.YEN_ZERO
            Return False
        End If

        '禁止文字が含まれている場合にはエラーとする
        If strCheckValue.IndexOf(" "c) > -1 _
        OrElse strCheckValue.IndexOf(""""c) > -1 _
        OrElse strCheckValue.IndexOf("+"c) > -1 Then
            ' Any space, double quote or plus anywhere in the value fails, e.g. "pass word" or
            ' "a+b"; other symbols and non-ASCII characters pass.
            enmErrorCode = FFixed.EChkErrorCode.PROHIBITION
            Return False
        End If

        enmErrorCode = FFixed.EChkErrorCode.NONE
        Return True

    End Function

    '-------------------------------------------------------------------------------
    ' チェック処理(数値)
    '-------------------------------------------------------------------------------
    '[CheckUtl.chkNumeric]
    '
    ' 機能
    ' チェック対象の数値を判定する
    '
    ' 引数
    ' strCheckValue     : チェック対象の文字
    ' blnNecessary      : 必須かどうか (Ture = 必須項目エラーあり)
    ' intMaxLength      : 入力桁数
    ' emnErrorCode      : エラーコード
    '   NONE = エラーなし
    '   NECESSARY = 未入力			[必須項目]
    '   NUMERIC = 数値以外			[数値チェック]
    '   MAX_LENGTH = 最大桁エラー	[文字列長チェック]
    '
    ' 戻り値
    ' 処理結果 (True = 正常, False = エラーあり)
    '
    ' 備考 
    ' チェック項目
    '   ・必須チェック
    '   ・数値チェック
    '   ・文字列長チェック
    '-------------------------------------------------------------------------------
    Friend Shared Function chkNumeric( _
        ByVal strCheckValue As String, _
        ByVal blnNecessary As Boolean, _
        ByVal intMaxLength As Integer, _
        ByRef enmErrorCode As FFixed.EChkErrorCode) As Boolean


        '必須時の未入力チェック
        If blnNecessary = True _
        AndAlso strCheckValue = "" Then
            ' The required check comes before the empty shortcut so that an empty required value
            ' reports NECESSARY instead of passing.
            enmErrorCode = FFixed.EChkErrorCode.NECESSARY
            Return False
        End If

        '未入力の場合は正常終了
        If strCheckValue = "" Then
            ' For an optional empty value the method returns True without assigning enmErrorCode,
            ' so the caller's variable keeps whatever it held before the call.
            Return True
        End If

        '文字列長チェック
        If intMaxLength < cntStrLen(Encoding.UTF8.GetBytes(strCheckValue)) Then
            ' Width, not character count, is compared: with intMaxLength 3, "123" (width 3) passes
            ' while two full-width digits (width 4) fail here as MAX_LENGTH before the digit check
            ' runs.
            enmErrorCode = FFixed.EChkErrorCode.MAX_LENGTH
            Return False
        End If

        '数値チェック
        For iPos As Integer = 0 To strCheckValue.Length - 1

            ' Only the ASCII digits 0 to 9 pass, so signs, spaces, decimal points and full-width
            ' digits all yield NUMERIC; the first offending character ends the scan.
            Select Case strCheckValue.Chars(iPos)
                Case "0"c, "1"c, "2"c, "3"c, "4"c, "5"c, "6"c, "7"c, "8"c, "9"c
                    '問題なし
                Case Else
                    enmErrorCode = FFixed.EChkErrorCode.NUMERIC
                    Return False
            End Select

        Next

        enmErrorCode = FFixed.EChkErrorCode.NONE
        Return True

    End Function

    '-------------------------------------------------------------------------------
    ' チェック処理(文字列範囲)
    '-------------------------------------------------------------------------------
    '[CheckUtl.chkNumeric]
    '
    ' 機能
    ' チェック対象の数値が指定範囲内かどうか判定する
    '
    ' 引数
    ' strCheckValue     : チェック対象の文字
    ' blnNecessary      : 必須かどうか (Ture = 必須項目エラーあり)
    ' intMaxLength      : 入力桁数
    ' intMinValue       : 最小値
    ' intMaxValue       : 最大値
    ' emnErrorCode      : エラーコード
    '   NONE = エラーなし
    '   NECESSARY = 未入力			[必須項目]
    '   NUMERIC = 数値以外			[数値チェック]
    '   MAX_LENGTH = 最大桁エラー	[文字列長チェック]
    '   EChkErrorCode.RANGE = 範囲エラー  [範囲チェック]
    '
    ' 戻り値
    ' 処理結果 (True = 正常, False = エラーあり)
    '
    ' 備考 
    ' チェック項目
    '   ・必須チェック
    '   ・数値チェック
    '   ・文字列長チェック
    '   ・範囲チェック
    '-------------------------------------------------------------------------------
    Friend Shared Function chkNumeric( _
        ByVal strCheckValue As String, _
        ByVal blnNecessary As Boolean, _
        ByVal intMaxLength As Integer, _
        ByVal intMinValue As Integer, _
        ByVal intMaxValue As Integer, _
        ByRef enmErrorCode As FFixed.EChkErrorCode) As Boolean

        '数値チェック
        If chkNumeric(strCheckValue, blnNecessary, intMaxLength, enmErrorCode) = False Then
            ' The basic overload has already enforced required, width and digits only, so past
            ' this point a non-empty value is a run of ASCII digits that CInt can read.
            Return False
        End If

        '未入力の場合は正常終了
        If strCheckValue = "" Then
            ' Same optional-empty shortcut as the basic overload: True, with enmErrorCode left as
            ' the call found it.
            Return True
        End If

        '範囲チェック
        If (CInt(strCheckValue) < intMinValue Or CInt(strCheckValue) > intMaxValue) Then
            ' Both bounds are inclusive: with 0 and 255, "255" passes and "256" yields RANGE;
            ' leading zeros do not change the value, so "007" is read as 7.
            enmErrorCode = FFixed.EChkErrorCode.RANGE
            Return False
        End If

        enmErrorCode = FFixed.EChkErrorCode.NONE
        Return True

    End Function

    '-------------------------------------------------------------------------------
    ' チェック処理(文字列)
    '-------------------------------------------------------------------------------
    '[CheckUtl.chkString]
    '
    ' 機能
    ' チェック対象の文字が整合かどうか判定する
    '
    ' 引数
    ' strCheckValue            チェック対象の文字
    ' blnNecessary             必須かどうか True = 必須
    ' intMaxLength             入力桁数
    ' blnAscii                 半角英数記号かどうか True = Ascii
    ' blnAlphabetOrNum         半角英数字のみかどうか True = 英数字
    ' blnAlphabetOrNumSpaceOK  英数字チェックでスペースを許容するかどうか True = 許容
    '
    ' emnErrorCode      エラーコード
    '   NONE = エラーなし
    '   NECESSARY = 未入力
    '   MAX_LENGTH = 最大桁エラー
    '   ASCII = 半角英数記号チェック エラー
    '   ALPHABET_OR_NUM = 半角英数字以外(スペース)かどうか
    '
    ' 戻り値
    ' 処理結果 (True = 正常, False = エラーあり)
    '
    ' 備考 
    ' チェック項目
    '   ・必須チェック
    '   ・半角英数記号チェック
    '-------------------------------------------------------------------------------
    Friend Shared Function chkString( _
        ByVal strCheckValue As String, _
        ByVal blnNecessary As Boolean, _
        ByVal intMaxLength As Integer, _
        ByVal blnAscii As Boolean, _
        ByVal blnAlphabetOrNum As Boolean, _
        ByVal blnAlphabetOrNumSpaceOK As Boolean, _
        ByRef enmErrorCode As FFixed.EChkErrorCode) As Boolean

        '必須時の未入力チェック
        If blnNecessary = True _
        AndAlso strCheckValue = "" Then
            enmErrorCode = FFixed.EChkErrorCode.NECESSARY
            Return False
        End If

        '未入力の場合は正常終了
        If strCheckValue = "" Then
            Return True
        End If

        '文字列長チェック
        If intMaxLength < cntStrLen(Encoding.UTF8.GetBytes(strCheckValue)) Then
            enmErrorCode = FFixed.EChkErrorCode.MAX_LENGTH
            Return False
        End If

        ' The alphanumeric check takes precedence: when blnAlphabetOrNum is True the ASCII check
        ' is skipped even if blnAscii is also True, and with both False only required and width
        ' are checked.
        If blnAlphabetOrNum = True Then
            ' blnAlphabetOrNumSpaceOK decides whether a half-width space is allowed; other symbols
            ' always fail this check.
            If IsAlphabetOrNumerical(strCheckValue, blnAlphabetOrNumSpaceOK) = False Then
                enmErrorCode = FFixed.EChkErrorCode.ALPHABET_OR_NUM
                Return False
            End If
        ElseIf blnAscii = True Then
            ' Any character outside 00-7F, such as a full-width letter, fails as ASCII, while
            ' half-width symbols and spaces pass.
            If IsAscii(strCheckValue) = False Then
                enmErrorCode = FFixed.EChkErrorCode.ASCII
                Return False
            End If
        End If

        enmErrorCode = FFixed.EChkErrorCode.NONE
        Return True
    End Function

#End Region

#Region "プライベートメソッド"

    '-------------------------------------------------------------------------------
    ' マルチバイト文字列用
    ' マルチバイト文字列の長さを取得する
    '-------------------------------------------------------------------------------
    '[giveupprint.frmPrint.cntStrLen]
    '
    ' 機能
    ' マルチバイト文字列の長さを取得します。
    ' trueで全角２、falseで半角１です。
    ' <return params="String">
    ' </return>
    '
    ' 引数
    ' byt :マルチバイト文字列
    ' <param name="">param is byt</param>
    '
    ' 戻り値
    ' マルチバイト文字列の長さ(全角２、半角１)
    '
    ' 備考 
    ' 
    '
    '-------------------------------------------------------------------------------
    Private Shared Function cntStrLen(ByVal byt() As Byte) As Integer
        Try
            Dim icnt As Integer
            Dim ibytlen As Integer
            Dim ibyt As Integer

            ' The function name doubles as the running total, so the Catch below returns whatever
            ' width had been summed before an exception.
            cntStrLen = 0

            '半角１、全角２として判定する
            ibytlen = byt.GetUpperBound(0)

            ' For an empty array GetUpperBound gives -1 and the width is 0; the public callers
            ' return earlier for an empty string.
            If ibytlen < 0 Then
                Exit Function
            End If

            icnt = 0
            Do

                ' The lead byte of each UTF-8 sequence decides how far to advance: 00-7F one byte,
                ' C0-DF two, E0-EF three, F0-F7 four, anything else one.
                ibyt = byt(icnt)
                If ibyt >= &H0 AndAlso ibyt <= &H7F Then
                    'ASCII-7　半角文字
                    cntStrLen = cntStrLen + CntCharLen(1, icnt, byt)
                    icnt = icnt + 1

                ElseIf ibyt >= &HC0 AndAlso ibyt <= &HDF Then
                    'TWO-BYTE文字
                    cntStrLen = cntStrLen + CntCharLen(2, icnt, byt)
                    icnt = icnt + 2

                ElseIf ibyt >= &HE0 AndAlso ibyt <= &HEF Then
                    'THREE-BYTE文字
                    cntStrLen = cntStrLen + CntCharLen(3, icnt, byt)
                    ' Three-byte sequences are counted as 2 unless CntCharLen finds half-width
                    ' katakana; e.g. "あ" is E3 81 82 and counts 2, while "ｱ" is EF BD B1 and
                    ' counts 1.
                    icnt = icnt + 3
                ElseIf ibyt >= &HF0 AndAlso ibyt <= &HF7 Then
                    'FOUR-BYTE文字
                    cntStrLen = cntStrLen + 2
                    ' Four-byte sequences, which hold characters beyond the Basic Multilingual
                    ' Plane, count as width 2 without a call to CntCharLen.
                    icnt = icnt + 4
                Else
                    '単バイト、FF00～FF60のUNICODE領域
                    cntStrLen = cntStrLen + 1
                    ' Bytes that cannot start a sequence, such as a continuation byte in 80-BF,
                    ' count as 1 and advance a single byte.
                    icnt = icnt + 1
                End If

                ' The index has already moved past the whole sequence, so it exceeds ibytlen
                ' exactly when no bytes remain.
                If icnt > ibytlen Then
                    Exit Do
                End If

            Loop
        Catch ex As Exception
        End Try
    End Function

    '-------------------------------------------------------------------------------
    '[giveupprint.string.CntCharLen]
    '
    '	機能	:マルチバイト文字の実際の長さを返します
    '			半角1、全角2
    '
    '	引数:iLen, iPos, byt();
    '		 iLen - マルチバイト文字の長さ
    '		 iPos - マルチバイト文字の開始位置
    '		 byt  - マルチバイト文字列
    '
    '	戻り値:
    '		 マルチバイト文字の実際の長さ
    '
    '	備考:
    '
    '-------------------------------------------------------------------------------
    Private Shared Function CntCharLen(ByVal iLen As Integer, ByVal iPos As Integer, ByVal byt() As Byte) As Integer
        Dim icnt As Integer
        Dim sPre As String
        sPre = ""
        For icnt = 1 To iLen
            ' Each byte becomes two uppercase hex digits, with Right padding a single digit such
            ' as "A" to "0A", so a sequence forms a fixed-length key like "EFBDB1".
            sPre = sPre & Right("0" & Hex(byt(iPos + icnt - 1)).ToUpper, 2)
        Next icnt

        ' Keys of equal length use uniform uppercase hex digits, so the string ranges below order
        ' the same way as the byte values; EFBDA1-EFBDBF and EFBE80-EFBE9F are the UTF-8 forms of
        ' U+FF61 to U+FF9F, the half-width katakana and punctuation.
        Select Case sPre
            ' These two-byte codes, for symbols such as × (C3 97) and ÷ (C3 B7), are counted as
            ' width 1.
            Case "C2B4", "C2A8", "C2B1", _
                 "C397", "C3B7", "C2B0", "C2A7", "C2B6"
                CntCharLen = 1
            Case "EFBDA1" To "EFBDBF"
                CntCharLen = 1
            Case "EFBE80" To "EFBE9F"
                CntCharLen = 1
            Case Else
                ' Otherwise width follows sequence length: one- and two-byte characters count 1
                ' and other three-byte characters count 2; cntStrLen only passes 1, 2 or 3.
                Select Case iLen
                    Case 1
                        CntCharLen = 1
                    Case 2
                        CntCharLen = 1
                    Case 3
                        CntCharLen = 2
                End Select
        End Select
    End Function

    '-------------------------------------------------------------------------------
    ' チェック処理(文字列)
    ' 半角英数記号チェック
    '-------------------------------------------------------------------------------
    '[CheckUtl.IsAscii]
    '
    ' 機能
    ' チェック対象の文字が下文字のみで構成されるか確認する
    '
    ' 引数
    ' Value     チェック対象の文字
    ' VBA.vbbinarycompareに定義されている文字(00～7F)を使用する
    '
    ' 戻り値
    ' 処理結果 (True = 正常, False = エラーあり)
    '
    ' 備考 
    ' ASCII-7文字(00h～7Fh)のみで構成されるかを確認する。
    '-------------------------------------------------------------------------------
    Private Shared Function IsAscii(ByVal strCheckValue As String) As Boolean


        ' ★ Unicodeの文字コードではなくUTF-8で32ビット長以内の文字列と比較テーブルを使用して比較を行う。


        Dim bAscii As Boolean
        bAscii = True
        ' Non-ASCII characters always encode to at least one byte of 80 or above in UTF-8, so
        ' checking bytes against 00-7F gives the same answer as checking characters.
        Dim byt() As Byte = Encoding.UTF8.GetBytes(strCheckValue)

        Dim index As Integer

        For index = 0 To UBound(byt)
            ' A Byte is never below 0, so only the upper bound can fail; the first high byte ends
            ' the loop.
            If byt(index) < &H0 Or byt(index) > &H7F Then
                bAscii = False
                Exit For
            End If
        Next

        ' Erase sets the local array to Nothing after the result is already decided, so it does
        ' not affect the return value.
        Erase byt


        Return bAscii
    End Function

    '-------------------------------------------------------------------------------
    ' チェック処理(文字列)
    ' 英数字以外(スペース)かどうかチェック
    '-------------------------------------------------------------------------------
    '[CheckUtl.IsAlphabetOrNumerical]
    '
    ' 機能
    ' チェック対象の文字が英数字のみで構成されるか確認する
    '
    ' 引数
    ' strCheckValue     : チェック対象の文字
    ' blnInSpace        : True の時　英数字(スペース)と同等として扱う
    '
    ' 戻り値
    ' 処理結果 (True = 正常, False = エラーあり)
    '
    ' 備考 
    ' 半角英数字(スペースを含む)  0x20, 0x30～0x39, 0x41～0x5A, 0x61～0x7A
    ' 半角英数字(スペースを除く)  0x30～0x39, 0x41～0x5A, 0x61～0x7A
    '-------------------------------------------------------------------------------
    Private Shared Function IsAlphabetOrNumerical(ByVal strCheckValue As String, ByVal bInSpace As Boolean) As Boolean


        Dim bAlphabetOrNumerical As Boolean
        bAlphabetOrNumerical = True


        Dim index As Integer
        Dim temp As Byte
        Dim value As Byte

        ' 判定を逆にし記号が一つでもあればFalseにする。
        If bInSpace Then
            ' value is the lowest byte allowed: 0x20 lets a space through, while 0x21 makes a
            ' space fail together with all control characters.
            value = &H20  ' Space半角
        Else
            value = &H21
        End If


        ' ★ Unicodeの文字コードではなくUTF-8で32ビット長以内の文字列と比較テーブルを使用して比較を行う。

        Dim byt() As Byte = Encoding.UTF8.GetBytes(strCheckValue)

        For index = 0 To UBound(byt)
            temp = byt(index)

            ' And binds tighter than Or, so this rejects bytes below value, the symbol gaps 21-2F,
            ' 3A-40 and 5B-60, and everything above 7A, which includes every byte of a multibyte
            ' character; e.g. "ab-1" fails on 2D, and "Ab 1" passes only when bInSpace is True.
            If temp < value Or _
               temp > &H20 And temp < &H30 Or _
               temp > &H39 And temp < &H41 Or _
               temp > &H5A And temp < &H61 Or _
               temp > &H7A Then

                bAlphabetOrNumerical = False
                Exit For

            End If

        Next

        Erase byt


        ' True means every byte fell within digits, upper or lower case letters, or an allowed
        ' space.
        Return bAlphabetOrNumerical
    End Function

#End Region

End Class

End Namespace
