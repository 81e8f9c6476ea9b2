' Combines a CCommonHorizontal and a CCommonVertical into one position adjustment in the
' DataObjectV31.Device.Common namespace. Both parts start as new objects. Copy and Equals hand off
' to the parts' own Copy and Equals, horizontal first.
Namespace Common
    <System.Xml.Serialization.XmlTypeAttribute(namespace:="DataObjectV31.Device.Common")> _
Public Class CCommonPositionAdjust

#Region "Property"
        ''' <summary>
        ''' get or set Horizontal element
        ''' </summary>
        Private myHorizontal As New CCommonHorizontal
        Public Property Horizontal() As CCommonHorizontal
            Get
                Return myHorizontal
            End Get
            Set(ByVal value As CCommonHorizontal)
                myHorizontal = value
            End Set
        End Property

        ''' <summary>
        ''' get or set Vertical element
        ''' </summary>
        Private myVertical As New CCommonVertical
        Public Property Vertical() As CCommonVertical
            Get
                Return myVertical
            End Get
            Set(ByVal value As CCommonVertical)
                myVertical = value
            End Set
        End Property
#End Region

#Region "Methods"

        ''' <summary>
        ''' Each part is rebuilt through its own Copy rather than shared, so replacing or editing a
        ''' part of the result does not reach this object.
        ''' </summary>
        Public Function Copy() As CCommonPositionAdjust
            Dim ret As CCommonPositionAdjust = New CCommonPositionAdjust
            With ret
                .Horizontal = Horizontal.Copy
                .Vertical = Vertical.Copy
            End With
            Return ret
        End Function

        '''------------------------------------------------------------------------------
        ''' <summary>
        '''     イコールメソッド.</summary>
        ''' <param name="objInfo">
        '''     比較対象の値オブジェクト</param>
        ''' <returns>
        '''     判定結果</returns>
        '''------------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CCommonPositionAdjust) As Boolean

            ' Returns False as soon as the horizontal part differs, without looking at the
            ' vertical part; a part set to Nothing on this instance throws.
            Dim Obj As CCommonPositionAdjust = objInfo

            If Not Me.Horizontal.Equals(Obj.Horizontal) Then
                Return False
            End If
            If Not Me.Vertical.Equals(Obj.Vertical) Then
                Return False
            End If

            Return True
        End Function

#End Region

    End Class
End Namespace
