' Holds a size as two strings, a short-side length X and a long-side length Y, with copy and
' compare helpers. Both start empty and are never parsed as numbers.
Option Strict On

Namespace Common
''' <summary>
''' 短手方向長・長手方向長
''' </summary>
''' <remarks></remarks>
Public Class CCommonDimension

#Region "プロパティ"

    ''' <summary>
    ''' 短手方向長
    ''' </summary>
    ''' <remarks></remarks>
    Private myX As String = ""
    ''' <summary>
    ''' 短手方向長
    ''' </summary>
    ''' <remarks></remarks>
    Public Property X() As String
        Get
            Return Me.myX
        End Get
        Set(ByVal Value As String)
            Me.myX = Value
        End Set
    End Property

    ''' <summary>
    ''' 長手方向長
    ''' </summary>
    ''' <remarks></remarks>
    Private myY As String = ""
    ''' <summary>
    ''' 長手方向長
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Y() As String
        Get
            Return Me.myY
        End Get
        Set(ByVal Value As String)
            Me.myY = Value
        End Set
    End Property

#End Region

#Region "コンストラクタ"

#End Region

#Region "Function"

    ''' <summary>
    ''' コピー
    ''' </summary>
    ''' <returns>コピー結果</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CCommonDimension

        ' Immutable strings make plain assignment enough for an independent copy.
        Dim cls As New CCommonDimension

        With cls
            .X = Me.X
            .Y = Me.Y

        End With

        Copy = cls
    End Function

    ''' <summary>
    ''' 比較
    ''' </summary>
    ''' <returns>比較結果</returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CCommonDimension) As Boolean

        ' Compares text, not numbers: X "210" vs "210.0" returns False even though the lengths are
        ' equal, and Y is only checked once X matches. objInfo must not be Nothing.
        With objInfo
            If Not (Me.X.Equals(.X)) Then
                Return False
            End If

            If Not (Me.Y.Equals(.Y)) Then
                Return False
            End If

        End With

        ' Reached only when both strings match exactly.
        Return True

    End Function


#End Region


End Class
End Namespace
