' Upper-cases text using the current culture, and turns Nothing or an empty string into an empty
' string.
Imports DRADEVIO.bt.psa.v4.DataObjectV401

Namespace Utility
''' <summary>
''' 文字列操作クラス
''' </summary>
Public Class CStringUtil


    Public Shared Function ConvertToUpper(ByVal target As String) As String
        If target Is Nothing OrElse "".Equals(target) Then
            Return ""
        End If
        Return target.ToUpper()
    End Function

End Class
End Namespace
