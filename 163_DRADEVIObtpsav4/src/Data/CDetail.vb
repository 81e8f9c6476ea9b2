

' Carries one result, created up front so it starts non-null.
Namespace Data
    Public Class CDetail
        Public Result As CResult = New CResult()
    End Class
End Namespace
