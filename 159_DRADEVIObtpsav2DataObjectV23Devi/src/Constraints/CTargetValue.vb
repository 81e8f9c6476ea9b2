' Wraps one string value, adding a copy and a value-based comparison.
Namespace Constraints
    <System.Xml.Serialization.XmlTypeAttribute( _
        Namespace:="DataObjectV23.Device.Constraints")> _
    Public Class CTargetValue

        Public Property Value() As String
            Get
                Return Me.myValue
            End Get
            Set(ByVal Value As String)
                Me.myValue = Value
            End Set
        End Property
        Private myValue As String
        Public Sub New()
            ' Starts as empty text rather than Nothing, so Copy and Equals can call string members
            ' on a new object.
            myValue = ""
        End Sub
        Public Function Copy() As CTargetValue

            Dim myCopy As New CTargetValue

            With myCopy
                .Value = Me.Value
            End With

            Return myCopy
        End Function
        Public Function Equals(ByVal objInfo As CTargetValue) As Boolean

            Dim Target As CTargetValue = objInfo
            ' String.Equals is ordinal and case-sensitive, so "On" and "on" differ; objInfo must
            ' not be Nothing because its Value is read directly.
            If Me.Value.Equals(Target.Value) = False Then
                Return False
            End If
            Target = Nothing

            Return True
        End Function
    End Class
End Namespace
