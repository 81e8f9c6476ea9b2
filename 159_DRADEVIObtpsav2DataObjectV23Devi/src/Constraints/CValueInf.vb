' Wraps a single CTargetValue, the element type of CValueList, and adds a deep Copy and an Equals
' that defer to that value.
Namespace Constraints
    <System.Xml.Serialization.XmlTypeAttribute( _
        Namespace:="DataObjectV23.Device.Constraints")> _
    Public Class CValueInf

        Public Property TargetValue() As CTargetValue
            Get
                Return Me.myTargetValue
            End Get
            Set(ByVal Value As CTargetValue)
                Me.myTargetValue = Value
            End Set
        End Property

        Private myTargetValue As CTargetValue
        Public Sub New()

            ' Creating the inner value here keeps Copy and Equals from dereferencing Nothing on a
            ' freshly built object.
            myTargetValue = New CTargetValue

        End Sub

        Public Function Copy() As CValueInf

            Dim myCopy As New CValueInf
            With myCopy
                .TargetValue = Me.TargetValue.Copy
            End With
            Return myCopy
        End Function

        Public Function Equals(ByVal objInfo As CValueInf) As Boolean

            Dim Target As CValueInf = objInfo
            ' Equality is just the wrapped value's ordinal string match; objInfo must not be
            ' Nothing.
            If Me.TargetValue.Equals(Target.TargetValue) = False Then
                Return False
            End If
            Target = Nothing

            Return True
        End Function

    End Class
End Namespace
