Namespace Utility

    Public Class CStringUtil

        ''' <summary>
        ''' Convert "strTarget" string to uppercase type
        ''' Only support half size char, Full size char can't convert to uppercase
        ''' </summary>
        ''' <param name="target">data object target for convert</param>
        ''' <returns>convert string when success, "" when string null</returns>
        Public Shared Function ConvertToUpper(ByVal target As String) As String
            ' Both Nothing and an empty string give "", so callers never receive Nothing.
            If target Is Nothing OrElse target.Equals("") Then
                Return ""
            End If
            ' ToUpper without an argument follows the current culture's casing rules, so the
            ' result can vary with the machine locale.
            Return target.ToUpper()
        End Function

    End Class

End Namespace
