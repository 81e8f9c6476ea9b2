' Result codes for the check routines, with OK equal to 0; IsIPAddress returns OK, NoData,
' IllegalFormat or OutOfRange. Type is a separate three-value enumeration.
Namespace Library.Check
Public Class Status
    ''' <summary>
    ''' 値のタイプ
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum Type
        Exclusion
        NoOperation
        Change
    End Enum

    ''' <summary>
    ''' チェック結果
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum Result
        OK = 0
        NoData
        IllegalFormat
        OutOfRange
        NecessaryItem
        OverLength
        InputYenZero
        ProhibitCharacterUsed
        ExceptAsciiCharacterUsed
        ExceptAlphabetOrNumericCharacterUsed
        GeneratingException
    End Enum

End Class
End Namespace
