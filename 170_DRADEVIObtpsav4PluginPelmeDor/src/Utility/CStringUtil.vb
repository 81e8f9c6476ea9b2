Namespace Utility
Public Class CStringUtil

    ''' <summary>
    ''' To convert the letters uppercase
    ''' </summary>
    ''' <param name="target">
    ''' The string
    ''' </param>
    ''' <returns>
    ''' The conversion result
    ''' </returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertToUpper(ByVal target As String) As String
        ' Nothing and an empty string both give an empty string, so callers never receive Nothing.
        ' ToUpper follows the current culture.
        If target Is Nothing OrElse "".Equals(target) Then
            Return ""
        Else
            Return target.ToUpper
        End If
    End Function
End Class
End Namespace
