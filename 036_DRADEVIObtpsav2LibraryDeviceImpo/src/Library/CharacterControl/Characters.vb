' Character categories returned by CheckCharacter.GetCharacterType; the values are sequential, so
' they are not bit flags.
Namespace Library.CharacterControl
Public Class Characters
    Public Enum Type
        Numeric = 0
        CapitalAlphabet
        SmallAlphabet
        Symbol
        Sign
        HanKana
        Zenkaku
        Umlaut
        MultiCharacter
        NothingChraracter
        UnKnown
    End Enum
End Class
End Namespace
