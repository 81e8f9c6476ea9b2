' Plain string fields carrying result and error text inside a fault's detail.
Namespace Data
Public Class CResult

#Region "Fields"
    Public ResultInfo As String
    Public FaultRequest As String
    Public ErrorDetails As String
    Public ErrorDescription As String
#End Region 'Fields

End Class
End Namespace
