' Wraps one CResult, which the constructor creates, so Result starts non-null.
Option Strict On
Namespace Data
    Public Class CDetail

        Public Result As CResult
        Public Sub New()
            Result = New CResult
        End Sub
    End Class
End Namespace
