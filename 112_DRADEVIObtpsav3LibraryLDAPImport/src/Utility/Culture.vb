' Reports whether the current culture is Japanese. It matches either the neutral name "ja" or a
' specific culture whose parent is "ja", such as "ja-JP". Any exception while building the
' cultures gives False rather than propagating.
Imports System.Globalization

Namespace Utility
    Public Class Culture

        ''' <summary>
        ''' 稼働マシンは日本の地域言語設定か判定します
        ''' </summary>
        ''' <returns>[true]日本 [false]日本でない</returns>
        Public Shared Function IsJapan() As Boolean
            Try
                Dim Ci As New CultureInfo("en")

                If Ci Is Nothing Then Return False

                Dim CurCi As New CultureInfo(CultureInfo.CurrentCulture.Name)

                If CurCi Is Nothing Then Return False

                If CurCi.Name = "ja" Then Return True
                If CurCi.Parent Is Nothing Then Return False
                If CurCi.Parent.Name = "ja" Then Return True

                Return False
            Catch ex As System.Exception
                Return False
            End Try
        End Function

    End Class
End Namespace
