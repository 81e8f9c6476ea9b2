' Holds a pair of Long bounds, Min and Max, with a copy and a value comparison.
Namespace Constraints
    <System.Xml.Serialization.XmlTypeAttribute( _
        Namespace:="DataObjectV23.Device.Constraints")> _
    Public Class CValueMinMax

        Public Property Min() As Long
            Get
                Return Me.myMin
            End Get
            Set(ByVal Value As Long)
                Me.myMin = Value
            End Set
        End Property
        Private myMin As Long
        Public Property Max() As Long
            Get
                Return Me.myMax
            End Get
            Set(ByVal Value As Long)
                Me.myMax = Value
            End Set
        End Property
        Private myMax As Long

        ''' <summary>
        ''' Both bounds start at 0, so a new range equals any other untouched range.
        ''' </summary>
        Public Sub New()
            myMin = 0
            myMax = 0
        End Sub

        ''' <summary>
        ''' Both fields are value types, so assigning them gives an independent copy.
        ''' </summary>
        Public Function Copy() As CValueMinMax
            Dim myCopy As New CValueMinMax
            With myCopy
                .Min = Me.Min
                .Max = Me.Max
            End With
            Return myCopy
        End Function
        ''' <summary>
        ''' Min is checked before Max. Bounds are compared as stored and nothing orders them, so
        ''' Min=5, Max=2 equals another 5/2 pair but differs from 2/5. objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CValueMinMax) As Boolean

            Dim Target As CValueMinMax = objInfo
            If Me.Min.Equals(Target.Min) = False Then
                Return False
            End If
            If Me.Max.Equals(Target.Max) = False Then
                Return False
            End If
            Target = Nothing
            Return True
        End Function
    End Class
End Namespace
