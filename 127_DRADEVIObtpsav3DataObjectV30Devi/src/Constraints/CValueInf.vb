' Holds one CTargetValue as an item of CValueList. Copy and Equals hand off to that inner object.
Imports System
Imports System.Xml.Serialization

Namespace Constraints

    <XmlType(Namespace:="DataObjectV30.Device.Constraints")> _
    Public Class CValueInf

        Private myValue As CTargetValue

        ''' <summary>TargetValue</summary>
        Public Property TargetValue() As CTargetValue
            Get
                Return myValue
            End Get
            Set(ByVal Value As CTargetValue)
                myValue = Value
            End Set
        End Property

        ''' <summary>
        ''' Creating the inner value here lets Copy and Equals call it on a new instance. Copy then
        ''' overwrites this default with the copied value.
        ''' </summary>
        Public Sub New()
            myValue = New CTargetValue
        End Sub

        Public Function Copy() As CValueInf
            Dim copyTarget As CValueInf
            copyTarget = New CValueInf()

            With copyTarget
                .TargetValue = Me.TargetValue.Copy()
            End With

            Return copyTarget
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CValueInf) As Boolean
            With objInfo
                If Me.TargetValue.Equals(.TargetValue) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class
End Namespace
