' Combines a horizontal and a vertical adjustment object and copies or compares them as a pair,
' horizontal first.
Namespace Common
    Public Class CCommonPositionAdjust

        ''' <summary>
        ''' Both parts are created with the instance, which is why the constructor below has nothing
        ''' to set.
        ''' </summary>
        Private myHorizontal As New CCommonHorizontal
        Private myVertical As New CCommonVertical

        '**************************************************
        ' ＜Version＞　<<共通>>(#26)
        '**************************************************
        Public Property Horizontal() As CCommonHorizontal
            Get
                Return myHorizontal
            End Get
            Set(ByVal Value As CCommonHorizontal)
                myHorizontal = Value
            End Set
        End Property

        Public Property Vertical() As CCommonVertical
            Get
                Return myVertical
            End Get
            Set(ByVal Value As CCommonVertical)
                myVertical = Value
            End Set
        End Property

        '**************************************************
        ' ＜Version＞　<<共通>>(#26)
        '**************************************************
        Public Sub New()
        End Sub

        '**************************************************
        ' 機能　：オブジェクトコピー
        '**************************************************
        Public Function Copy() As CCommonPositionAdjust
            Dim instance As New CCommonPositionAdjust

            With instance
                ' CCommonHorizontal.Copy builds a new object from its three strings, so the copy's
                ' horizontal part is separate from this one; the vertical part is replaced by its
                ' own Copy result.
                .Horizontal = Horizontal.Copy
                .Vertical = Vertical.Copy
            End With
            Copy = instance
        End Function

        '**************************************************
        ' 機能　：オブジェクト内容比較
        ' 変数説明
        '   objInfo：比較対象オブジェクト
        '**************************************************
        Public Function Equals(ByVal objInfo As CCommonPositionAdjust) As Boolean
            With objInfo
                ' A horizontal mismatch returns False without consulting the vertical part; both
                ' must match for True.
                If Me.Horizontal.Equals(.Horizontal) = False Then
                    Return False
                ElseIf Me.Vertical.Equals(.Vertical) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
