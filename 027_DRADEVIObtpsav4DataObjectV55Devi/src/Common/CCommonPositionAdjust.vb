' Combines a CCommonHorizontal and a CCommonVertical into one object. The constructor creates both
' parts, Copy duplicates each part through its own Copy, and Equals asks each part in turn,
' returning False at the first that differs.
Namespace Common
    Public Class CCommonPositionAdjust
#Region "メンバー変数・プロパティ"
        Private myHorizontal As CCommonHorizontal
        Public Property Horizontal() As CCommonHorizontal
            Get
                Return Me.myHorizontal
            End Get
            Set(ByVal value As CCommonHorizontal)
                Me.myHorizontal = value
            End Set
        End Property
        Private myVertical As CCommonVertical
        Public Property Vertical() As CCommonVertical
            Get
                Return Me.myVertical
            End Get
            Set(ByVal value As CCommonVertical)
                Me.myVertical = value
            End Set
        End Property
#End Region

        Public Sub New()
            ' Both parts must exist before Copy or Equals runs, since each dereferences them
            ' without a check.
            myHorizontal = New CCommonHorizontal
            myVertical = New CCommonVertical
        End Sub

        Public Function Copy() As CCommonPositionAdjust
            Dim objCopy As New CCommonPositionAdjust()
            With objCopy
                ' Using the parts' Copy keeps the new object from sharing the Horizontal instance
                ' with this one.
                .Horizontal = Me.Horizontal.Copy
                .Vertical = Me.Vertical.Copy
            End With
            Return objCopy
        End Function

        Public Overloads Function Equals(ByVal objInfo As CCommonPositionAdjust) _
                                            As [Boolean]
            With objInfo
                ' Horizontal is compared with CCommonHorizontal's typed Equals, so its Enable,
                ' Direction and Value strings decide the result.
                If Me.Horizontal.Equals(.Horizontal) = False Then
                    Return False
                End If
                If Me.Vertical.Equals(.Vertical) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
