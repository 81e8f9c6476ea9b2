' Defines fixed string values for two settings: the page format used when data is saved, and the
' color detection mode.
Namespace Common.Const.V1
    ''' <summary>
    ''' The page format group has two values and the color group has four, where Auto sits beside
    ''' three fixed color modes.
    ''' </summary>
    Public Class CProgram
        ' Data save
        ''' <summary>Single page</summary>
        Public Const PAGEFORMAT_SINGLEPAGE As String = "SinglePage"

        ''' <summary>Multi-page</summary>
        Public Const PAGEFORMAT_MULTIPAGE As String = "MultiPage"

        ' Color detection

        ''' <summary>Auto</summary>
        Public Const ACS_AUTO As String = "Auto"
        ''' <summary>Full color</summary>
        Public Const ACS_FULLCOLOR As String = "FullColor"
        ''' <summary>Grayscale</summary>
        Public Const ACS_GRAYSCALE As String = "Grayscale"
        ''' <summary>Monochrome</summary>
        Public Const ACS_MONOCHROME As String = "Monochrome"
    End Class
End Namespace
