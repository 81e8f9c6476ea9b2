Option Strict On
Namespace Data
    ''' <summary>
    ''' Field names are the XML element names inside a fault detail, so renames change parsing.
    ''' </summary>
    Public Class CResult

        Public ResultInfo As String
        ' Define in SDK3.0
        Public FaultRequest As String

        ' Define in SDK3.1
        Public ErrorDetails As String
        ' CR 4538: Modify SDK3 to Latest Interface
        Public ErrorDescription As String
    End Class
End Namespace
