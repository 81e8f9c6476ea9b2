' Upper-cases a string, returning an empty string for Nothing or empty input.
Namespace Utility
Public Class CStringUtil
    ''' 文字列大文字化
    Public Shared Function ConvertToUpper(ByVal target As String) As String
        If target Is Nothing OrElse "".Equals(target) Then
            Return ""
        Else
            Return target.ToUpper()
        End If
    End Function
End Class
End Namespace
