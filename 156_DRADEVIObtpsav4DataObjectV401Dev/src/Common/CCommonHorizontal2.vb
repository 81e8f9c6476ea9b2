' Holds a horizontal adjustment as two strings, a direction and a value, without the enable flag
' CCommonHorizontal carries, plus copy and compare helpers.
Option Strict On

Namespace Common
''' <summary>
''' Horizontal
''' </summary>
''' <remarks></remarks>
Public Class CCommonHorizontal2

#Region "プロパティ"

    ''' <summary>
    ''' direction（-/+）
    ''' </summary>
    ''' <remarks></remarks>
    Private myDirection As String = ""
    ''' <summary>
    ''' direction（-/+）
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Direction() As String
        Get
            Return Me.myDirection
        End Get
        Set(ByVal Value As String)
            Me.myDirection = Value
        End Set
    End Property

    ''' <summary>
    ''' value
    ''' </summary>
    ''' <remarks></remarks>
    Private myValue As String = ""
    ''' <summary>
    ''' value
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Value() As String
        Get
            Return Me.myValue
        End Get
        Set(ByVal Value As String)
            ' The setter parameter Value shadows the property of the same name, so this stores the
            ' argument.
            Me.myValue = Value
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
    Public Function Copy() As CCommonHorizontal2

        ' Strings are immutable, so plain assignment yields an independent copy.
        Dim cls As New CCommonHorizontal2

        With cls
            .Direction = Me.Direction
            .Value = Me.Value
        End With

        Copy = cls
    End Function

    ''' <summary>
    ''' 比較
    ''' </summary>
    ''' <returns>比較結果</returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CCommonHorizontal2) As Boolean

        ' Direction is checked before Value with ordinal String.Equals, so "-" against "+" returns
        ' False without looking at Value. objInfo must not be Nothing.
        With objInfo
            If Not (Me.Direction.Equals(.Direction)) Then
                Return False
            End If
            If Not (Me.Value.Equals(.Value)) Then
                Return False
            End If
        End With

        ' Reached only when both strings match.
        Return True

    End Function

#End Region


End Class
End Namespace
