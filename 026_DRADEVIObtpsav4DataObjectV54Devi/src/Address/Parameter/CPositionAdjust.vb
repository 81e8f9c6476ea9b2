' Groups a horizontal and a vertical adjustment, serialized as PositionAdjust. Copy, Equals and
' SetDefault each forward to those two children in turn, so the result depends on how CHorizontal
' and CVertical implement these methods.
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common
Namespace Address.Parameter
    <System.Xml.Serialization.XmlType(TypeName:="PositionAdjust")> Public Class CPositionAdjust
        Private myHorizontal As CHorizontal
        Private myVertical As CVertical

        '********************Parameter Start******************************
        Public Property Horizontal() As CHorizontal
            Get
                Return Me.myHorizontal
            End Get
            Set(ByVal Value As CHorizontal)
                Me.myHorizontal = Value
            End Set
        End Property

        Public Property Vertical() As CVertical
            Get
                Return Me.myVertical
            End Get
            Set(ByVal Value As CVertical)
                Me.myVertical = Value
            End Set
        End Property
        '********************Parameter End********************************

        Public Sub New()
            ' Both children are created here because Copy, Equals and SetDefault dereference them
            ' without checks, so setting either property to Nothing makes those calls throw.
            Me.myHorizontal = New CHorizontal
            Me.myVertical = New CVertical
        End Sub

        Public Function Copy() As CPositionAdjust
            Dim objInfo As New CPositionAdjust 'Return Value

            With objInfo
                ' Each child's Copy is called instead of assigning this object's child references
                ' directly to the new object.
                .Horizontal = Me.Horizontal.Copy()
                .Vertical = Me.Vertical.Copy()
            End With
            Return objInfo
        End Function

        Overloads Function Equals(ByVal objInfo As CPositionAdjust) As Boolean
            Dim tmpPositionAdjust As CPositionAdjust = objInfo 'ʂ

            If Me.Horizontal.Equals(tmpPositionAdjust.Horizontal) = False Then Return False
            If Me.Vertical.Equals(tmpPositionAdjust.Vertical) = False Then Return False

            Return True
        End Function

        Sub SetDefault()
            ' The existing children are reset in place, so any caller already holding a reference
            ' to Horizontal or Vertical sees the defaults.
            Me.myHorizontal.SetDefault()
            Me.myVertical.SetDefault()
        End Sub

    End Class
End Namespace
