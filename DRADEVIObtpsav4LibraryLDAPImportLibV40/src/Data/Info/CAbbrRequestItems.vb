Namespace Data.Info
    ''' <summary>What an address-book import asks for.</summary>
    Public Class CAbbrRequestItems
        Public Property SendModeOptions() As New Parameter.CSendModeOptions
        ''' <summary>True lets the import shorten names and numbers by itself.</summary>
        Public Property AutoChange() As Boolean
    End Class
End Namespace
