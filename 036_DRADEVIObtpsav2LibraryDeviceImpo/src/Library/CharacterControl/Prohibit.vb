' Converts between a string of prohibited characters and a one-character-per-element array, and
' filters a string down to the character categories a caller allows. CreateArray builds the array
' form that Exclusion and FoundProhibit take, and CreateString joins it back into text.
Namespace Library.CharacterControl
Public Class Prohibit

    ''' <summary>
    ''' ProhibitCharactersの文字を文字列の配列にします
    ''' </summary>
    ''' <param name="strProhibitCharacters"></param>
    ''' <param name="chrArray"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CreateArray(ByVal strProhibitCharacters As String, ByRef chrArray As String()) As Boolean

        ' Mid takes one UTF-16 unit at a time, so "ab-" becomes {"a", "b", "-"}, and the caller's
        ' array is replaced. An empty or Nothing string gives Len 0, and ReDim to -1 yields a
        ' zero-length array. The function always returns True.
        Dim i As Integer
        Dim intLen As Integer

        intLen = Len(strProhibitCharacters)
        ReDim chrArray(intLen - 1)

        For i = 1 To intLen

            chrArray(i - 1) = Mid(strProhibitCharacters, i, 1)

        Next

        Return True

    End Function

    ''' <summary>
    ''' CharacterStatusの文字を文字列にします
    ''' </summary>
    ''' <param name="chrArray">ProhibitCharacterのArray</param>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateString(ByRef chrArray As String()) As String
        ' Joins the elements in order, reversing CreateArray. Nothing and a zero-length array both
        ' give "". chrArray is ByRef but is not changed.
        CreateString = ""

        Dim i As Integer
        If Not chrArray Is Nothing Then
            For i = 1 To UBound(chrArray) + 1

                CreateString = CreateString & chrArray(i - 1)

            Next
        End If
        Return CreateString
    End Function

    ''' <summary>
    ''' 禁則文字を除外した文字列を返す
    ''' </summary>
    ''' <param name="sValue">対象文字列</param>
    ''' <param name="iGetCharacterType">取得タイプ(後述参照)</param>
    ''' <param name="sProhibitCharacters">禁則文字(除外したい禁則文字を指定する)</param>
    ''' <returns>除外処理をおこなった文字列</returns>
    ''' <remarks>連番入力時の文字入力チェックに使用</remarks>
    Public Shared Function Exclusion(ByVal sValue As String, ByVal iGetCharacterType As Integer _
                                    , ByVal sProhibitCharacters() As String) As String

        Dim i As Integer
        Dim sChar As String

        ' A character is kept only when its category's UsefulType bit is set in iGetCharacterType.
        ' Alphabet, Symbol and Sign characters must also be absent from sProhibitCharacters, while
        ' the other allowed categories skip that test. UnKnown characters have no Case and are
        ' dropped. For example, "a1-b" with mask 3 (Alphabet Or Numeric) and {"b"} gives "a1": "-"
        ' is dropped because bit 8 is clear, and "b" is dropped as prohibited.
        Exclusion = ""

        For i = 1 To Len(sValue)

            sChar = Mid(sValue, i, 1)

            Select Case CheckCharacter.GetCharacterType(sChar)

                Case Characters.Type.CapitalAlphabet, Characters.Type.SmallAlphabet

                    If (iGetCharacterType And UsefulType.Alphabet) = 0 Then
                        Continue For
                    End If

                    If Not CheckCharacter.FoundProhibit(sChar, sProhibitCharacters) Then
                        Exclusion = Exclusion & sChar
                    End If

                Case Characters.Type.Numeric

                    If (iGetCharacterType And UsefulType.Numeric) = 0 Then
                        Continue For
                    End If

                    Exclusion = Exclusion & sChar

                Case Characters.Type.Symbol

                    If (iGetCharacterType And UsefulType.Symbol) = 0 Then
                        Continue For
                    End If

                    If Not CheckCharacter.FoundProhibit(sChar, sProhibitCharacters) Then
                        Exclusion = Exclusion & sChar
                    End If

                Case Characters.Type.Sign

                    If (iGetCharacterType And UsefulType.Sign) = 0 Then
                        Continue For
                    End If

                    If Not CheckCharacter.FoundProhibit(sChar, sProhibitCharacters) Then
                        Exclusion = Exclusion & sChar
                    End If

                Case Characters.Type.HanKana

                    If (iGetCharacterType And UsefulType.HanKana) = 0 Then
                        Continue For
                    End If

                    Exclusion = Exclusion & sChar

                Case Characters.Type.Zenkaku
                    If (iGetCharacterType And UsefulType.Zenkaku) = 0 Then
                        Continue For
                    End If

                    Exclusion = Exclusion & sChar

                Case Characters.Type.Umlaut

                    If (iGetCharacterType And UsefulType.Umlaut) = 0 Then
                        Continue For
                    End If

                    Exclusion = Exclusion & sChar

            End Select
        Next

    End Function

End Class
End Namespace
