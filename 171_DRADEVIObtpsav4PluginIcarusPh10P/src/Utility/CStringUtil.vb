Namespace Utility
    Public Class CStringUtil

        ''' <summary>
        ''' Convert to upper character.
        ''' </summary>
        ''' <param name="target">convert-target character.</param>
        ''' <returns>after convert.</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertToUpper(ByVal target As String) As String

            ' Nothing and empty text both give empty text, so callers never receive Nothing.
            If target Is Nothing OrElse "".Equals(target) Then
                Return ""
            End If

            ' ToUpper follows the current culture.
            Return target.ToUpper()
        End Function

    End Class
End Namespace
