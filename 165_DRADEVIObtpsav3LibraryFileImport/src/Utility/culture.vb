' Tells whether the current culture is Japanese. IsJapan rebuilds a CultureInfo from the current
' culture's name and returns True when that name or its parent's name is ja; any exception gives
' False.
Namespace Utility
    Public Class Culture

        ''' <summary>
        ''' カルチャーが日本語かどうか
        ''' </summary>
        ''' <returns></returns>
        Public Shared Function IsJapan() As Boolean

            Try

                Dim cultureEN As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("en")
                If cultureEN Is Nothing Then
                    Return False
                End If

                Dim cultureCurrent As System.Globalization.CultureInfo = _
                    New System.Globalization.CultureInfo(System.Globalization.CultureInfo.CurrentCulture.Name)

                If cultureCurrent Is Nothing Then
                    Return False
                End If

                If cultureCurrent.Name = "ja" Then
                    Return True
                End If

                If cultureCurrent.Parent Is Nothing Then
                    Return False
                End If

                ' A specific culture such as ja-JP fails the name test above but passes here
                ' through its neutral parent ja.
                If cultureCurrent.Parent.Name = "ja" Then
                    Return True
                End If

                Return False

            Catch ex As Exception
                Return False
            End Try

        End Function

    End Class
End Namespace
