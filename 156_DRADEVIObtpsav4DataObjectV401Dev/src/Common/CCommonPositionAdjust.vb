' Groups a horizontal and a vertical position adjustment, each a child object created with the
' instance, and forwards copy and compare to them, horizontal first.
Namespace Common
''' <summary>
''' 位置調整
''' </summary>
''' <remarks></remarks>
Public Class CCommonPositionAdjust

#Region "プロパティ"

    ''' <summary>
    ''' Horizontal
    ''' </summary>
    ''' <remarks></remarks>
    Private myHorizontal As New CCommonHorizontal
    ''' <summary>
    ''' Horizontal
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Horizontal() As CCommonHorizontal
        Get
            Return Me.myHorizontal
        End Get
        Set(ByVal Value As CCommonHorizontal)
            ' Copy and Equals call through this child, so it must not be set to Nothing.
            Me.myHorizontal = Value
        End Set
    End Property

    ''' <summary>
    ''' Vertical
    ''' </summary>
    ''' <remarks></remarks>
    Private myVertical As New CCommonVertical
    ''' <summary>
    ''' Vertical
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Vertical() As CCommonVertical
        Get
            Return Me.myVertical
        End Get
        Set(ByVal Value As CCommonVertical)
            Me.myVertical = Value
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
    Public Function Copy() As CCommonPositionAdjust

        ' Horizontal.Copy builds a new CCommonHorizontal from its three strings, so the copy's
        ' horizontal part is independent. The vertical part is as deep as CCommonVertical.Copy
        ' makes it.
        Dim cls As New CCommonPositionAdjust

        With cls
            .Horizontal = Me.Horizontal.Copy()
            .Vertical = Me.Vertical.Copy()
        End With

        Copy = cls
    End Function

    ''' <summary>
    ''' 比較
    ''' </summary>
    ''' <returns>比較結果</returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CCommonPositionAdjust) As Boolean

        ' A horizontal mismatch returns False before Vertical is compared, and objInfo must not be
        ' Nothing.
        With objInfo
            If Not (Me.Horizontal.Equals(.Horizontal)) Then
                Return False
            End If
            If Not (Me.Vertical.Equals(.Vertical)) Then
                Return False
            End If
        End With

        ' Reached only when both children report equal.
        Return True

    End Function

#End Region


End Class
End Namespace
