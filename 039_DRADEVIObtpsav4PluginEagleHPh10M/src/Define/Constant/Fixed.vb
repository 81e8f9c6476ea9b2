Namespace Define.Constant

    Public Class Fixed

        ''' <summary>
        ''' The kinds of input error, one for each check of Checker.
        ''' </summary>
        Public Enum ERR_STATUS
            Necessary = 0
            MinLength
            MaxLength
            MinValue
            MaxValue
            Type
            Numeric
            EnumValue
            FormatPattern
        End Enum

    End Class

End Namespace
