' Records four strings, an adjust setting and a value for each of the horizontal and vertical
' directions, all empty by default. Unlike CCommonPositionAdjust it keeps them flat rather than in
' nested objects, so Copy and Equals work directly on the strings without delegating.
Namespace Common
    Public Class CCommonPositionAdjustMM
#Region "メンバー変数・プロパティ"
        Private myHorizontalAdjust As String = ""
        Public Property HorizontalAdjust() As String
            Get
                Return Me.myHorizontalAdjust
            End Get
            Set(ByVal value As String)
                Me.myHorizontalAdjust = value
            End Set
        End Property
        Private myHorizontalValue As String = ""
        Public Property HorizontalValue() As String
            Get
                Return Me.myHorizontalValue
            End Get
            Set(ByVal value As String)
                Me.myHorizontalValue = value
            End Set
        End Property
        ''' <summary>
        ''' The vertical pair mirrors the horizontal pair; Copy and Equals treat all four fields
        ''' alike.
        ''' </summary>
        Private myVerticalAdjust As String = ""
        Public Property VerticalAdjust() As String
            Get
                Return Me.myVerticalAdjust
            End Get
            Set(ByVal value As String)
                Me.myVerticalAdjust = value
            End Set
        End Property
        Private myVerticalValue As String = ""
        Public Property VerticalValue() As String
            Get
                Return Me.myVerticalValue
            End Get
            Set(ByVal value As String)
                Me.myVerticalValue = value
            End Set
        End Property
#End Region

        Public Sub New()
        End Sub

        ''' <summary>
        ''' All four strings are assigned; because none is a nested object, no further copying is
        ''' needed for the result to be independent.
        ''' </summary>
        Public Function Copy() As CCommonPositionAdjustMM
            Dim objCopy As New CCommonPositionAdjustMM()
            With objCopy
                .HorizontalAdjust = Me.HorizontalAdjust
                .HorizontalValue = Me.HorizontalValue
                .VerticalAdjust = Me.VerticalAdjust
                .VerticalValue = Me.VerticalValue
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' Fields are compared horizontal first, then vertical; a value "1.5" against "1.50"
        ''' already fails at HorizontalValue, since no numeric parsing takes place.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CCommonPositionAdjustMM) _
                                            As [Boolean]
            With objInfo
                If Me.HorizontalAdjust.Equals(.HorizontalAdjust) = False Then
                    Return False
                End If
                If Me.HorizontalValue.Equals(.HorizontalValue) = False Then
                    Return False
                End If
                If Me.VerticalAdjust.Equals(.VerticalAdjust) = False Then
                    Return False
                End If
                ' Reached only when the first three match, so its result alone decides whether
                ' True is returned.
                If Me.VerticalValue.Equals(.VerticalValue) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
