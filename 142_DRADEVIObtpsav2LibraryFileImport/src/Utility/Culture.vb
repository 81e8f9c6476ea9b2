' Reports whether the current culture is Japanese: either the neutral "ja" culture or one whose
' parent is "ja". Any exception yields False.
Imports System.Globalization

Namespace Utility
Public Class Culture

#Region "日本か"

    Public Shared Function IsJapan() As Boolean

        Try

            Dim cultInfo As New CultureInfo("en")

            If cultInfo Is Nothing Then
                Return False
            End If

            Dim cultNow As New CultureInfo(CultureInfo.CurrentCulture.Name)

            If cultNow Is Nothing Then
                Return False
            End If

            If cultNow.Name = "ja" Then
                Return True
            End If

            If cultNow.Parent Is Nothing Then
                Return False
            End If

            ' For example, ja-JP has the parent ja and returns True here, while en-US has the
            ' parent en and falls through to False.
            If cultNow.Parent.Name = "ja" Then
                Return True
            End If

            Return False

        Catch ex As Exception
            Return False
        End Try

    End Function

#End Region


End Class
End Namespace
