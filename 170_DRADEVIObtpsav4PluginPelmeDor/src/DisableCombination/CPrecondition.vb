' Holds one precondition as a public pair of strings, Key and Value, with no validation.
Namespace DisableCombination
    Public Class CPrecondition
        Public Key As String
        Public Value As String
    End Class
End Namespace
