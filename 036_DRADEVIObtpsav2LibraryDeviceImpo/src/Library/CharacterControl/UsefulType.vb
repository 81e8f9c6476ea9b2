' Bit flags for character categories; callers combine them with Or, and Prohibit.Exclusion tests
' them with And. Ascii (&HF) combines Numeric, Alphabet, Symbol and Sign. Hankaku (&H1F) adds
' HanKana, and All (&H7F) adds Zenkaku and Umlaut as well.
Namespace Library.CharacterControl
Public Class UsefulType
    Public Const Numeric As Integer = &H1                                   'b0000'0000'0000'0001
    Public Const Alphabet As Integer = &H2                                  'b0000'0000'0000'0010
    Public Const Symbol As Integer = &H4                                    'b0000'0000'0000'0100
    Public Const Sign As Integer = &H8                                      'b0000'0000'0000'1000
    Public Const Ascii As Integer = &HF                                     'b0000'0000'0000'1111
    Public Const HanKana As Integer = &H10                                  'b0000'0000'0001'0000
    Public Const Hankaku As Integer = &H1F                                  'b0000'0000'0001'1111
    Public Const Zenkaku As Integer = &H20                                  'b0000'0000'0010'0000
    Public Const Umlaut As Integer = &H40                                   'b0000'0000'0100'0000 
    Public Const All As Integer = &H7F                                      'b0000'0000'0111'1111
End Class
End Namespace
