' Upper-cases a string, returning an empty string when the input is Nothing or empty instead of
' failing.
Namespace Utility

    Public Class CStringUtil

        Public Shared Function ConvertToUpper(ByVal target As String) As String
            If (target Is Nothing OrElse "".Equals(target)) Then
                Return ""
            Else
                Return target.ToUpper()
            End If
        End Function

    End Class

End Namespace
