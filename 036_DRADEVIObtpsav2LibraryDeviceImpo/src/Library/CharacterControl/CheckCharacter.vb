' Classifies single characters by examining their UTF-8 bytes, and answers category questions on
' top of that classification. GetCharacterType is the core: IsAlphabet, IsAscii and IsHankaku only
' test which Characters.Type it returns, and Prohibit.Exclusion relies on it too. FoundProhibit
' and IsAlphabetOrNumerical work on whole strings instead, comparing or range-checking the bytes
' directly. Every method is Shared and keeps no state.
Imports System.Text

Namespace Library.CharacterControl
''' <summary>
''' 文字種のチェック
''' </summary>
''' <remarks></remarks>
Public Class CheckCharacter

    ''' <summary>
    ''' 禁則文字の存在チェック
    ''' </summary>
    ''' <param name="strChar">チェックする文字列</param>
    ''' <param name="strProhibitCharacters">禁則文字</param>
    ''' <returns>True：存在　False:禁則文字なし</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function FoundProhibit(ByVal strChar As String _
                        , ByVal strProhibitCharacters As String()) As Boolean

        ' An entry matches only when its UTF-8 bytes equal strChar's exactly, so whole strings are
        ' compared, not searched. For example, "a" against {"b", "a"} fails on "b", matches "a"
        ' and returns True. The loop does not stop at the first match, and an empty prohibited
        ' array returns False.
        Dim blFlg As Boolean
        Dim bol As Boolean
        Dim bytChar() As Byte
        Dim bytProhibit() As Byte

        blFlg = False

        bytChar = Encoding.UTF8.GetBytes(strChar)

        For j As Integer = 0 To UBound(strProhibitCharacters)

            bytProhibit = Nothing
            bytProhibit = Encoding.UTF8.GetBytes(strProhibitCharacters(j))
            bol = True

            ' Different byte lengths never match. An empty strChar equals an empty entry, because
            ' the inner loop runs zero times and bol stays True.
            If UBound(bytChar) = UBound(bytProhibit) Then

                For i As Integer = 0 To UBound(bytChar)

                    If bytChar(i) <> bytProhibit(i) Then

                        bol = False
                        Exit For

                    End If

                Next

            Else
                bol = False

            End If

            If bol Then
                blFlg = True
            End If

        Next

        Return blFlg

    End Function 'FoundProhibit

    Public Shared Function IsAlphabet(ByVal strChar As String) As Boolean

        Select Case GetCharacterType(strChar)

            Case Characters.Type.CapitalAlphabet, Characters.Type.SmallAlphabet

                Return True
            Case Else

                Return False

        End Select

    End Function

    ''' <summary>
    ''' Sign characters ('+' and '-') return True here and in IsHankaku, as UsefulType.Ascii
    ''' includes Sign.
    ''' </summary>
    Public Shared Function IsAscii(ByVal strChar As String) As Boolean

        Select Case GetCharacterType(strChar)

            Case Characters.Type.CapitalAlphabet, Characters.Type.SmallAlphabet, Characters.Type.Numeric, Characters.Type.Symbol, Characters.Type.Sign

                Return True
            Case Else

                Return False

        End Select

    End Function

    ''' <summary>
    ''' Same as IsAscii, with HanKana added; Zenkaku, Umlaut, control characters and multi-character
    ''' strings give False.
    ''' </summary>
    Public Shared Function IsHankaku(ByVal strChar As String) As Boolean

        Select Case GetCharacterType(strChar)

            Case Characters.Type.CapitalAlphabet, Characters.Type.SmallAlphabet, Characters.Type.Numeric, Characters.Type.Symbol, Characters.Type.Sign, Characters.Type.HanKana

                Return True
            Case Else

                Return False

        End Select

    End Function


    ''' <summary>
    ''' 文字列に含まれている文字がすべて半角英数スペース（もしくはスペースを許容しない）であるかを返します
    ''' </summary>
    ''' <param name="strCheckValue">チェックする文字列</param>
    ''' <param name="bInSpace">スペースを含む／含まないフラグ（False=スペースを含まない、True=スペースを含む）</param>
    ''' <returns>bool(Boolean)</returns>
    ''' <remarks></remarks>
    Public Shared Function IsAlphabetOrNumerical(ByVal strCheckValue As String, ByVal bInSpace As Boolean) As Boolean

        ' Each UTF-8 byte must be a digit (48–57), an uppercase letter (65–90), a lowercase letter
        ' (97–122) or, with bInSpace True, a space (32). Every byte of a multi-byte character is
        ' above 122 and fails. An empty string returns True because no byte is checked.
        Dim i As Integer
        Dim bytArr As Byte()
        Dim blFlg As Boolean
        Dim bytSpace As Byte

        blFlg = True

        'スペースを含むかをセット
        If bInSpace Then
            bytSpace = 32   'スペース
        Else
            ' 48 ("0") moves the lower cut-off past space and the symbols, so bytes 32 to 47
            ' fall under "< bytSpace" and are rejected.
            bytSpace = 48
        End If

        bytArr = Encoding.UTF8.GetBytes(strCheckValue)

        For i = 0 To UBound(bytArr)

            ' With bytSpace 32, "a b1" passes and "a-b" fails on 45 through the second clause.
            ' With bytSpace 48 the second clause can never be true.
            If bytArr(i) < bytSpace _
            Or (bytArr(i) > bytSpace And bytArr(i) < 48) _
            Or (bytArr(i) > 57 And bytArr(i) < 65) _
            Or (bytArr(i) > 90 And bytArr(i) < 97) _
            Or bytArr(i) > 122 Then

                blFlg = False
                Exit For

            End If

        Next

        bytArr = Nothing

        Return blFlg

    End Function 'IsAlphabetOrNumerical


    ''' <summary>
    ''' UTF-8対応　1文字から文字の種類を返す
    ''' </summary>
    ''' <param name="strChar">文字の種類を調べる1文字</param>
    ''' <returns>CharactorControl.type</returns>
    ''' <remarks></remarks>
    Public Shared Function GetCharacterType(ByVal strChar As String) As Characters.Type

        ' Len counts UTF-16 code units, so a character that needs two units is MultiCharacter. For
        ' one unit, the first UTF-8 byte picks the branch: 0x00–0x7F is single-byte ASCII,
        ' 0xE0–0xEF starts a three-byte sequence, and any other lead byte starts as UnKnown.
        Dim bytArr As Byte()
        Dim intChar As Integer

        Select Case Len(strChar)

            Case 0
                GetCharacterType = Characters.Type.NothingChraracter
            Case 1
                bytArr = Encoding.UTF8.GetBytes(strChar)

                Select Case bytArr(0)

                    Case &HE0 To &HEE
                        GetCharacterType = Characters.Type.Zenkaku
                    Case &HEF
                        ' A character whose first byte is 0xEF is HanKana only when its second and
                        ' third bytes fall in one of these two ranges; otherwise it is Zenkaku.
                        ' Both bytes exist because that lead byte begins a three-byte sequence.
                        If bytArr(1) = &HBD And (bytArr(2) >= &HA1 And bytArr(2) <= &HBF) _
                        Or (bytArr(1) = &HBE And (bytArr(2) >= &H80 And bytArr(2) <= &H9F)) Then
                            GetCharacterType = Characters.Type.HanKana
                        Else
                            GetCharacterType = Characters.Type.Zenkaku
                        End If

                    Case &H0 To &H7F
                        ' Only printable bytes 0x20–0x7E are classified further; control
                        ' characters become UnKnown. Space falls through to Symbol, and only '+'
                        ' and '-' are Sign.
                        If bytArr.Length = 1 AndAlso (bytArr(0) >= &H20 And bytArr(0) <= &H7E) Then

                            If bytArr(0) >= &H30 And bytArr(0) <= &H39 Then
                                GetCharacterType = Characters.Type.Numeric
                            ElseIf bytArr(0) >= &H41 And bytArr(0) <= &H5A Then
                                GetCharacterType = Characters.Type.CapitalAlphabet
                            ElseIf bytArr(0) >= &H61 And bytArr(0) <= &H7A Then
                                GetCharacterType = Characters.Type.SmallAlphabet
                            ElseIf bytArr(0) = &H2B Or bytArr(0) = &H2D Then
                                GetCharacterType = Characters.Type.Sign
                            Else
                                GetCharacterType = Characters.Type.Symbol
                            End If
                        Else
                            GetCharacterType = Characters.Type.UnKnown
                        End If

                    Case Else

                        GetCharacterType = Characters.Type.UnKnown

                End Select

            Case Else

                GetCharacterType = Characters.Type.MultiCharacter

        End Select

        ' "ü" (252) encodes as two bytes and reaches Case Else as UnKnown; AscW then gives 252, so
        ' it becomes Umlaut. A tab (9) stays UnKnown. AscW is never reached for an empty string.
        If GetCharacterType = Characters.Type.UnKnown Then

            intChar = AscW(strChar)

            If 160 <= intChar And intChar <= 255 Then

                GetCharacterType = Characters.Type.Umlaut

            End If

        End If

    End Function 'GetCharacterType

End Class
End Namespace
