' Wraps a fault's nested result, creating an empty CResult on construction.
Namespace Data
Public Class CDetail

#Region "Fields"
    Public Result As CResult
#End Region 'Fields


#Region "Constructors"
    Sub New()
        Result = New CResult
    End Sub
#End Region

End Class
End Namespace
