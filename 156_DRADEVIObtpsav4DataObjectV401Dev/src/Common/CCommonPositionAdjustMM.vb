' Holds a position adjustment as four flat strings, an adjust flag and a value for each of
' horizontal and vertical, rather than the nested objects CCommonPositionAdjust uses. Copy and
' Equals walk the four strings in the same order, horizontal before vertical. All fields start as
' empty strings, so a fresh instance compares equal to another fresh one.
Option Strict On

Namespace Common
''' <summary>
''' 位置調整
''' </summary>
''' <remarks>用紙給紙ポジションに応じたサイズを使用した場合の
'''          原稿領域用紙領域の位置を指定する際の、位置を調整
''' </remarks>
Public Class CCommonPositionAdjustMM

#Region "プロパティ"

    ''' <summary>
    ''' Horizontal Adjust
    ''' </summary>
    ''' <remarks></remarks>
    Private myHorizontalAdjust As String = ""
    ''' <summary>
    ''' Horizontal Adjust
    ''' </summary>
    ''' <remarks></remarks>
    Public Property HorizontalAdjust() As String
        Get
            Return Me.myHorizontalAdjust
        End Get
        Set(ByVal Value As String)
            Me.myHorizontalAdjust = Value
        End Set
    End Property

    ''' <summary>
    ''' Horizontal Value
    ''' </summary>
    ''' <remarks></remarks>
    Private myHorizontalValue As String = ""
    ''' <summary>
    ''' Horizontal Value
    ''' </summary>
    ''' <remarks></remarks>
    Public Property HorizontalValue() As String
        Get
            Return Me.myHorizontalValue
        End Get
        Set(ByVal Value As String)
            Me.myHorizontalValue = Value
        End Set
    End Property

    ''' <summary>
    ''' Vertical Adjust
    ''' </summary>
    ''' <remarks></remarks>
    Private myVerticalAdjust As String = ""
    ''' <summary>
    ''' Vertical Adjust
    ''' </summary>
    ''' <remarks></remarks>
    Public Property VerticalAdjust() As String
        Get
            Return Me.myVerticalAdjust
        End Get
        Set(ByVal Value As String)
            Me.myVerticalAdjust = Value
        End Set
    End Property

    ''' <summary>
    ''' Vertical Value
    ''' </summary>
    ''' <remarks></remarks>
    Private myVerticalValue As String = ""
    ''' <summary>
    ''' Vertical Value
    ''' </summary>
    ''' <remarks></remarks>
    Public Property VerticalValue() As String
        Get
            Return Me.myVerticalValue
        End Get
        Set(ByVal Value As String)
            Me.myVerticalValue = Value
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
    Public Function Copy() As CCommonPositionAdjustMM

        ' Four string assignments give an independent copy, as strings are immutable.
        Dim cls As New CCommonPositionAdjustMM

        With cls
            .HorizontalAdjust = Me.HorizontalAdjust
            .HorizontalValue = Me.HorizontalValue
            .VerticalAdjust = Me.VerticalAdjust
            .VerticalValue = Me.VerticalValue
        End With

        Copy = cls
    End Function

    ''' <summary>
    ''' 比較
    ''' </summary>
    ''' <returns>比較結果</returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CCommonPositionAdjustMM) As Boolean

        ' Compares HorizontalAdjust, HorizontalValue, VerticalAdjust and VerticalValue in order
        ' with ordinal String.Equals and returns False at the first mismatch. Values are compared
        ' as text, so HorizontalValue "1.5" against "1.50" fails even though the numbers agree,
        ' and in that case the vertical pair is never checked. objInfo and all four strings must
        ' be non-Nothing, since methods are called on them.
        With objInfo
            If Not (Me.HorizontalAdjust.Equals(.HorizontalAdjust)) Then
                Return False
            End If
            If Not (Me.HorizontalValue.Equals(.HorizontalValue)) Then
                Return False
            End If
            If Not (Me.VerticalAdjust.Equals(.VerticalAdjust)) Then
                Return False
            End If
            If Not (Me.VerticalValue.Equals(.VerticalValue)) Then
                Return False
            End If
        End With

        ' Reached only when all four strings match exactly.
        Return True

    End Function

#End Region


End Class
End Namespace
