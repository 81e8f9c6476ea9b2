Namespace Define

    ''' <summary>
    ''' The state of the last input check (Checker).
    ''' </summary>
    Public Class Validater

        ''' <summary>The characters of the checked value that broke its pattern, for FormatPattern errors.</summary>
        Public Shared Property ErrorFormatPatternValue() As String = ""

    End Class

End Namespace
