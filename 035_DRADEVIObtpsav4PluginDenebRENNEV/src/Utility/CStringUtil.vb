Namespace Utility
    Public Class CStringUtil

#Region " Methods "

        ''' <summary>
        ''' Convert to UPPER case.
        ''' </summary>
        ''' <param name="target">String to convert.</param>
        ''' <returns>String that converted into UPPER case. When "target" is nothing, returns empty string ("").</returns>
        ''' <remarks>
        ''' If the given "target" is nothing, returns empty string ("").
        ''' </remarks>
        Public Shared Function ConvertToUpper(ByVal target As String) As String

            ' Nothing and "" both give "". ToUpper without arguments uses the current culture, so
            ' the result can vary with the machine's culture settings.
            If target Is Nothing OrElse _
                String.Empty.Equals(target) Then

                'When the given "target" is nothing, returns empty string ("").
                Return ""

            Else

                'Returns string that converted into UPPER case.
                Return target.ToUpper

            End If

        End Function

#End Region

    End Class
End Namespace
