' IsJapan reports True when the current culture's name, or its parent's name, is exactly ja, so
' ja-JP qualifies through its parent; any exception returns False.
Option Strict On
Option Explicit On
Imports System.Globalization
'****************************************************************************
'名前空間定義(namespace）
'****************************************************************************
Namespace Utility

    Public Class Culture

        Public Shared Function IsJapan() As Boolean
            Try
                Dim cInfoEn As New CultureInfo("en")
                If cInfoEn Is Nothing Then
                    Return False
                End If

                Dim cInfo As New CultureInfo(CultureInfo.CurrentCulture.Name)
                If cInfo Is Nothing Then
                    Return False
                End If

                If cInfo.Name = "ja" Then
                    Return True
                End If

                If cInfo.Parent Is Nothing Then
                    Return False
                End If
                ' Only one parent level is checked; a culture whose ja ancestor lies further up
                ' returns False.
                If cInfo.Parent.Name = "ja" Then
                    Return True
                End If

                Return False
            Catch ex As Exception
                Return False
            End Try
        End Function
    End Class
End Namespace
