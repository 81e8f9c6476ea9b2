Namespace Define

    ''' <summary>One error of a check: its kind and the pattern that was not met.</summary>
    Public Class ErrorListItem
        Public Property ErrorStatus() As Constant.Fixed.ERR_STATUS
        Public Property ErrorFormatPatternValue() As String = ""
    End Class

End Namespace
