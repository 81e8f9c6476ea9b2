' Pairs a CCommonHorizontal with a CCommonVertical and copies or compares them through their own
' Copy and Equals.
Namespace Common
    Public Class CCommonPositionAdjust
        ''' <summary>
        ''' Both parts start as new instances, so Copy and Equals can call into them without a
        ''' Nothing check.
        ''' </summary>
        Private myHorizontal As CCommonHorizontal = New CCommonHorizontal
        Public Property Horizontal() As CCommonHorizontal
            Set(ByVal value As CCommonHorizontal)
                myHorizontal = value
            End Set
            Get
                Return myHorizontal
            End Get
        End Property
        Private myVertical As CCommonVertical = New CCommonVertical
        Public Property Vertical() As CCommonVertical
            Set(ByVal value As CCommonVertical)
                myVertical = value
            End Set
            Get
                Return myVertical
            End Get
        End Property

        ''' <summary>
        ''' Each part comes from its own Copy. Because CCommonHorizontal.Copy returns a new object,
        ''' the copy shares no horizontal state with this one.
        ''' </summary>
        Public Function Copy() As CCommonPositionAdjust
            Dim cpyCCommonPositionAdjust As CCommonPositionAdjust = New CCommonPositionAdjust
            cpyCCommonPositionAdjust.Horizontal = Me.Horizontal.Copy


            cpyCCommonPositionAdjust.Vertical = Me.Vertical.Copy

            Copy = cpyCCommonPositionAdjust

        End Function
        ''' <summary>
        ''' Horizontal is compared first, then Vertical. A Nothing argument throws.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCommonPositionAdjust) As Boolean
            With objInfo
                If Not Me.Horizontal.Equals(.Horizontal) Then
                    Return False
                End If
                If Not Me.Vertical.Equals(.Vertical) Then
                    Return False
                End If
            End With

            Return True
        End Function

    End Class
End Namespace
