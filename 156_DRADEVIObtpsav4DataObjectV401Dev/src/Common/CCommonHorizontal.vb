' Holds one horizontal adjustment as three strings (an enable flag, a direction and a value) with
' copy and compare helpers. CCommonPositionAdjust holds one of these and forwards its own Copy and
' Equals to it.
Option Strict On

Namespace Common
''' <summary>
''' CCommonHorizontal
''' </summary>
''' <remarks></remarks>
Public Class CCommonHorizontal

#Region "プロパティ"

    ''' <summary>
    ''' enable（Adjust）
    ''' </summary>
    ''' <remarks></remarks>
    Private myEnable As String = ""
    ''' <summary>
    ''' enable（Adjust）
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Enable() As String
        Get
            Return Me.myEnable
        End Get
        Set(ByVal Value As String)
            Me.myEnable = Value
        End Set
    End Property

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
            ' Inside this setter the parameter named Value shadows the property, so the field
            ' receives the argument rather than the property reading itself.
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
    Public Function Copy() As CCommonHorizontal

        ' Three string assignments give an independent copy, as strings are immutable.
        Dim cls As New CCommonHorizontal

        With cls
            .Enable = Me.Enable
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
    Public Overloads Function Equals(ByVal objInfo As CCommonHorizontal) As Boolean

        ' Checks Enable, then Direction, then Value with ordinal String.Equals, returning False at
        ' the first difference. Direction "+" with Value "5" differs from "+" with "05", since the
        ' text is compared as written. objInfo must not be Nothing.
        With objInfo
            If Not (Me.Enable.Equals(.Enable)) Then
                Return False
            End If
            If Not (Me.Direction.Equals(.Direction)) Then
                Return False
            End If
            If Not (Me.Value.Equals(.Value)) Then
                Return False
            End If
        End With

        ' Reached only when all three match.
        Return True

    End Function

#End Region


End Class
End Namespace
