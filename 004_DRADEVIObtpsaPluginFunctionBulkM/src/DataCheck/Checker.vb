Namespace DataCheck

''' <summary>
''' The value checks of the device plug-ins' validators (039's Checker, compiled here as
''' Define.Valid.Check.Checker); the characters that break a pattern go to the item checked.
''' </summary>
Public Class Checker
    Inherits Define.Valid.Check.Checker

    Private Shared ReadOnly myPatternLock As New Object

    ''' <summary>
    ''' Appends the characters of strValue that break a pattern to the item's ErrorFormatPatternValue.
    ''' </summary>
    Protected Shared Overloads Sub setPatternUnMatch(ByVal objDefineItem As CDefineItem, ByVal strValue As String, ByVal aryPattern As ArrayList)
        SyncLock myPatternLock
            Define.Valid.Check.Validater.ErrorFormatPatternValue = objDefineItem.ErrorFormatPatternValue
            setPatternUnMatch(strValue, aryPattern)
            objDefineItem.ErrorFormatPatternValue = Define.Valid.Check.Validater.ErrorFormatPatternValue
        End SyncLock
    End Sub

End Class

End Namespace

Namespace Define.Valid.Check

''' <summary>
''' Where 039's Checker writes the characters that break a pattern.
''' </summary>
Friend Class Validater
    Friend Shared ErrorFormatPatternValue As String
End Class

End Namespace
