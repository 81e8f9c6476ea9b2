' Holds four string fields of a fault detail's result information.
Namespace Data

    Public Class CResult
        Public ResultInfo As String
        Public FaultRequest As String
        Public ErrorDetails As String
        Public ErrorDescription As String
    End Class
End Namespace
