' Validates entered text (dotted IPv4 addresses, passwords, digit strings with an optional value
' range, and general strings) and reports each result as a Boolean plus a ByRef error code. The
' checks run in the same order: handle required or empty input first, then a width limit, then the
' allowed characters. Width is not a character count. cntStrLen walks the UTF-8 bytes by lead byte
' and asks cntCharLen to weigh each sequence. Most three-byte characters weigh 2, while ASCII,
' two-byte sequences and a listed set of three-byte forms weigh 1. chkIPAddress reuses the range
' overload of chkNumeric for each octet, and that overload calls the basic overload before
' converting with CInt.
Imports System.Text

Namespace Utility
    ''' <summary>
    ''' Stateless Shared checks; every False return leaves a specific code in enmErrorCode, but an
    ''' optional empty value in chkNumeric or chkString returns True without assigning it, so read
    ''' the code only after a False.
    ''' </summary>
    Friend Class CheckUtl

#Region "IP Address"
        '***************************************************************************
        '*
        '*  機能取得名
        '*      イーサネットアドレス
        '*
        '***************************************************************************
        Friend Shared Function chkIPAddress(ByVal strCheckValue As String, ByRef enmErrorCode As Constant.FFixed.EChkErrorCode) As Boolean
            ' Buff receives the dot-separated parts; the split requires exactly four of them
            ' (upper bound 3), so "1.2.3" and "1.2.3.4.5" fail, while "1..2.3" passes that test
            ' and fails below on its empty octet.
            Dim Buff As String() = Nothing

            '値が入っているかのチェック
            If strCheckValue = "" Then
                enmErrorCode = Constant.FFixed.EChkErrorCode.NECESSARY
                Return False
            End If

            'split
            Buff = strCheckValue.Split(New Char() {"."c})
            'DotCountが3で無いならエラー
            If Buff.GetUpperBound(0) <> 3 Then
                enmErrorCode = Constant.FFixed.EChkErrorCode.IP_FORMAT
                Return False
            End If

            ' Each octet must be ASCII digits, of width 3 or less, with a value from 0 to 255
            ' inclusive.
            For intCnt As Integer = 0 To 3
                '値がそれぞれ数字かを調べる.検証は3桁
                If chkNumeric(Buff(intCnt), True, 3, 0, 255, enmErrorCode) = False Then
                    ' Replaces whatever chkNumeric reported (NECESSARY, MAX_LENGTH, NUMERIC or
                    ' RANGE), so every bad octet surfaces as IP_FORMAT.
                    enmErrorCode = Constant.FFixed.EChkErrorCode.IP_FORMAT
                    Return False
                End If

                '先頭が"0"で始まる場合エラー
                '３桁でも始まる場合もあり
                If Buff(intCnt).Length > 1 AndAlso Buff(intCnt).Substring(0, 1) = "0" Then
                    enmErrorCode = Constant.FFixed.EChkErrorCode.IP_FORMAT
                    Return False
                End If
            Next

            enmErrorCode = Constant.FFixed.EChkErrorCode.NONE
            Return True
        End Function
#End Region

#Region "パスワードチェック"
        '***************************************************************************
        '*
        '*  機能
        '*      パスワードのチェック
        '*
        '*  機能説明
        '*      使用不可能な文字をチェックし、エラーがある場合はエラー内容を返す
        '*
        '***************************************************************************
        Friend Shared Function chkPassword(ByVal strCheckValue As String, ByRef enmErrorCode As Constant.FFixed.EChkErrorCode) As Boolean

            '値が入っていない場合はOKを返す
            If strCheckValue = "" Then
                ' Unlike the other checks, an empty password is valid and reports NONE.
                enmErrorCode = Constant.FFixed.EChkErrorCode.NONE
                Return True
            End If

            '文字列として\0があればエラーを返す。
            If strCheckValue = "\0" Then
                ' VB strings have no escapes, so this matches only when the whole value is the two
                ' characters backslash and zero; "a\0" is not caught here.
                enmErrorCode = Constant.FFixed.EChkErrorCode.YEN_ZERO
                Return False
            End If

            ' Only space, double quote and plus are refused; any other character, including
            ' non-ASCII, passes.
            If (strCheckValue.IndexOf(" "c) > -1) OrElse (strCheckValue.IndexOf(""""c) > -1) OrElse (strCheckValue.IndexOf("+"c) > -1) Then
                enmErrorCode = Constant.FFixed.EChkErrorCode.PROHIBITION
                Return False
            End If

            enmErrorCode = Constant.FFixed.EChkErrorCode.NONE
            Return True
        End Function
#End Region

#Region "数字のチェック"
        ''' <remarks>
        ''' 桁数確認は手前で行う事
        ''' 棚板の桁数を超えていた場合、IntegerにCastできずExceptionが発生する場合があるため
        ''' </remarks>
        Friend Shared Function chkNumeric(ByVal strCheckValue As String, _
                                          ByVal blnNecessary As Boolean, _
                                          ByVal intMaxLength As Integer, _
                                          ByRef enmErrorCode As Constant.FFixed.EChkErrorCode) As Boolean

            ' A required empty value gives NECESSARY; an optional empty value returns True at once
            ' and leaves enmErrorCode as the caller had it.
            If blnNecessary = True AndAlso strCheckValue = "" Then
                enmErrorCode = Constant.FFixed.EChkErrorCode.NECESSARY
                Return False
            ElseIf strCheckValue = "" Then
                Return True
            End If

            ' The limit applies to the cntStrLen width, so "1234" with intMaxLength 3 gives
            ' MAX_LENGTH. This runs before the digit test, so a fullwidth digit of width 2 passes
            ' here and then fails as NUMERIC.
            If (intMaxLength < cntStrLen(System.Text.Encoding.UTF8.GetBytes(strCheckValue))) Then
                enmErrorCode = Constant.FFixed.EChkErrorCode.MAX_LENGTH
                Return False
            End If

            ' Only ASCII '0' to '9' are accepted, so signs, decimal points, spaces and fullwidth
            ' digits give NUMERIC; "-1" fails even if intMinValue is negative.
            For intCnt As Integer = 0 To strCheckValue.Length - 1
                Select Case strCheckValue.Chars(intCnt)
                    Case "0"c To "9"c
                    Case Else
                        enmErrorCode = Constant.FFixed.EChkErrorCode.NUMERIC
                        Return False
                End Select
            Next

            enmErrorCode = Constant.FFixed.EChkErrorCode.NONE
            Return True
        End Function

        Friend Shared Function chkNumeric(ByVal strCheckValue As String, _
                                          ByVal blnNecessary As Boolean, _
                                          ByVal intMaxLength As Integer, _
                                          ByVal intMinValue As Integer, _
                                          ByVal intMaxValue As Integer, _
                                          ByRef enmErrorCode As Constant.FFixed.EChkErrorCode) As Boolean

            ' The basic overload runs first, so CInt below only ever sees empty text or ASCII
            ' digits. intMaxLength must keep the digits within Integer, since a value like
            ' "99999999999" would make CInt throw.
            If chkNumeric(strCheckValue, blnNecessary, intMaxLength, enmErrorCode) = False Then
                Return False
            End If

            '任意項目で値が入っていない場合は範囲チェックを行わない
            If strCheckValue = "" Then
                ' An optional value left empty skips the range test.
                Return True
            End If

            ' Bounds are inclusive: with 0 to 255, "255" passes and "256" gives RANGE.
            If CInt(strCheckValue) < intMinValue Or CInt(strCheckValue) > intMaxValue Then
                enmErrorCode = Constant.FFixed.EChkErrorCode.RANGE
                Return False
            End If

            enmErrorCode = Constant.FFixed.EChkErrorCode.NONE
            Return True
        End Function
#End Region

#Region "文字列のチェック"
        '***************************************************************************
        '*
        '*  機能取得名
        '*      文字列チェック
        '*
        '****************************************************************************
        Friend Shared Function chkString(ByVal strCheckValue As String, _
                                         ByVal blnNecessary As Boolean, _
                                         ByVal intMaxLength As Integer, _
                                         ByVal blnAscii As Boolean, _
                                         ByVal blnAlphabetOrNum As Boolean, _
                                         ByVal blnAlphabetOrNumSpaceOK As Boolean, _
                                         ByRef enmErrorCode As Constant.FFixed.EChkErrorCode) As Boolean

            ' Empty handling matches chkNumeric: required gives NECESSARY, optional returns True
            ' without setting the code.
            If blnNecessary = True AndAlso strCheckValue = "" Then
                enmErrorCode = Constant.FFixed.EChkErrorCode.NECESSARY
                Return False
            ElseIf strCheckValue = "" Then
                Return True
            End If

            ' Width again, not length: "あい" is 6 UTF-8 bytes and weighs 4, so it fails with
            ' intMaxLength 3.
            If (intMaxLength < cntStrLen(System.Text.Encoding.UTF8.GetBytes(strCheckValue))) Then
                enmErrorCode = Constant.FFixed.EChkErrorCode.MAX_LENGTH
                Return False
            End If

            ' The alphanumeric test takes precedence. When both flags are True, only it runs, and
            ' blnAlphabetOrNumSpaceOK matters only here.
            If blnAlphabetOrNum = True Then
                If IsAlphabetOrNumerical(strCheckValue, blnAlphabetOrNumSpaceOK) = False Then
                    enmErrorCode = Constant.FFixed.EChkErrorCode.ALPHABET_OR_NUM
                    Return False
                End If
            ElseIf blnAscii = True Then
                If IsAscii(strCheckValue) = False Then
                    enmErrorCode = Constant.FFixed.EChkErrorCode.ASCII
                    Return False
                End If
            End If

            enmErrorCode = Constant.FFixed.EChkErrorCode.NONE
            Return True
        End Function

        '***************************************************************************
        '*
        '*  機能
        '*      文字数（byte数がbyt()になっているので、そこからchar数に変換してカウントする
        '*
        '****************************************************************************
        Private Shared Function cntStrLen(ByVal byt As Byte()) As Integer
            ' iLen accumulates the width, and i indexes the lead byte of the current sequence.
            Dim iLen As Integer = 0
            Dim lngEnd As Integer
            Dim i As Integer
            Dim ByteHd As Byte

            ' Every caller passes UTF8.GetBytes output, so the sequences are complete. If a short
            ' one ever made cntCharLen read past the end, the Catch would return the width counted
            ' so far.
            Try

                iLen = 0
                ' An empty array has an upper bound of -1, so the loop is skipped and 0 is
                ' returned.
                lngEnd = byt.GetUpperBound(0)
                If lngEnd < 0 Then Exit Try
                i = 0
                Do
                    ByteHd = byt(i)
                    ' The lead byte sets the sequence length. 0x00 to 0x7F is one byte, 0xC0 to
                    ' 0xDF two, 0xE0 to 0xEF three. 0xF0 to 0xF7 counts 2 without a lookup and
                    ' skips four bytes. Any other byte counts 1 and advances one.
                    If (&H0 <= ByteHd) AndAlso (ByteHd <= &H7F) Then
                        iLen = iLen + cntCharLen(1, i, byt)
                        i = i + 1
                    ElseIf (&HC0 <= ByteHd) AndAlso (ByteHd <= &HDF) Then
                        iLen = iLen + cntCharLen(2, i, byt)
                        i = i + 2
                    ElseIf (&HE0 <= ByteHd) AndAlso (ByteHd <= &HEF) Then
                        iLen = iLen + cntCharLen(3, i, byt)
                        i = i + 3
                    ElseIf (&HF0 <= ByteHd) AndAlso (ByteHd <= &HF7) Then
                        iLen = iLen + 2
                        i = i + 4
                    Else
                        iLen = iLen + 1
                        i = i + 1
                    End If
                    ' i can jump past lngEnd after a multi-byte step, so the exit tests
                    ' greater-than rather than equality.
                    If i > lngEnd Then Exit Do
                Loop
            Catch ex As Exception

            End Try
            Return iLen
        End Function

        '***************************************************************************
        '*
        '*  機能
        '*      byteからchar数にカウント
        '*
        '****************************************************************************
        Private Shared Function cntCharLen(ByVal iLen As Integer, ByVal iPos As Integer, ByVal byt As Byte()) As Integer
            Dim strEnc As String = ""
            Dim i As Integer
            Dim iRet As Integer

            For i = 1 To iLen
                ' Builds the sequence as uppercase hex with two digits per byte, so bytes C3 97
                ' become "C397" for the Select below.
                strEnc = strEnc & Microsoft.VisualBasic.Right("0" & Hex(byt(iPos + i - 1)).ToUpper, 2)
            Next
            ' The listed two-byte sequences give 1, the same as the two-byte default. The two
            ' three-byte ranges give 1 instead of 2, and the comparison works because every key is
            ' fixed-width uppercase hex.
            Select Case strEnc
                Case "C2B4" : iRet = 1
                Case "C2A8" : iRet = 1
                Case "C2B1" : iRet = 1
                Case "C397" : iRet = 1
                Case "C3B7" : iRet = 1
                Case "C2B0" : iRet = 1
                Case "C2A7" : iRet = 1
                Case "C2B6" : iRet = 1
                Case "EFBDA1" To "EFBDBF" : iRet = 1 '65377-65407
                Case "EFBE80" To "EFBE9F" : iRet = 1 '65408-65439
                Case Else
                    ' The default weight is based on length alone, so "あ" (E3 81 82) weighs 2 and
                    ' "A" (41) weighs 1.
                    Select Case iLen
                        Case 1 : iRet = 1
                        Case 2 : iRet = 1
                        Case 3 : iRet = 2
                    End Select
            End Select
            Return iRet
        End Function

        ''' <summary>
        ''' 渡された文字列がASCIIかのチェック
        ''' </summary>
        Private Shared Function IsAscii(ByVal strCheckValue As String) As Boolean
            Dim blValidate As Boolean = True
            Dim bytMoji() As Byte
            Dim i As Integer

            ' Every non-ASCII character encodes to bytes of 0x80 or more, so any byte above 0x7F
            ' fails the string. An empty string gives UBound -1 and stays True.
            bytMoji = System.Text.Encoding.UTF8.GetBytes(strCheckValue)
            For i = 0 To UBound(bytMoji)
                If (bytMoji(i) < &H0) Or (bytMoji(i) > &H7F) Then
                    blValidate = False
                    Exit For
                End If
            Next

            Erase bytMoji

            Return blValidate
        End Function

        ''' <summary>
        ''' 渡された文字列が半角英数かのチェック
        ''' </summary>
        ''' <param name="bInSpace">文字列に半角スペースの使用を許可するか否か</param>
        Private Shared Function IsAlphabetOrNumerical(ByVal strCheckValue As String, ByVal bInSpace As Boolean) As Boolean
            Dim blValidate As Boolean = True
            Dim bytMoji() As Byte
            Dim i As Integer
            Dim bytStart As Byte

            ' The lower bound 0x20 admits a space, while 0x21 rejects it; control bytes below 0x20
            ' are always rejected.
            If bInSpace = True Then
                bytStart = &H20&
            Else
                bytStart = &H21&
            End If

            bytMoji = System.Text.Encoding.UTF8.GetBytes(strCheckValue)
            For i = 0 To UBound(bytMoji)

                ' Accepted bytes are '0' to '9' (0x30 to 0x39), 'A' to 'Z' (0x41 to 0x5A), 'a' to
                ' 'z' (0x61 to 0x7A) and optionally space. '-' (0x2D), '_' (0x5F) or any byte of
                ' 0x80 or more fails.
                If (bytMoji(i) < bytStart) Or (bytMoji(i) > &H20 And bytMoji(i) < &H30) Or (bytMoji(i) > &H39 And bytMoji(i) < &H41) Or (bytMoji(i) > &H5A And bytMoji(i) < &H61) Or (bytMoji(i) > &H7A) Then
                    blValidate = False
                    Exit For
                End If
            Next

            Erase bytMoji

            Return blValidate
        End Function
#End Region
    End Class
End Namespace
