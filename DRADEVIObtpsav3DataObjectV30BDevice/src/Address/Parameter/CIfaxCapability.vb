' Wraps a single CCapability and passes Copy, Equals and SetDefault on to it. The wrapper has no
' state of its own.
Option Explicit On 
Option Strict On
Imports System.Xml.Serialization

Namespace Address.Parameter
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class CIfaxCapability
        Private myCapability As New CCapability

        Public Property Capability() As CCapability
            Get
                Return myCapability
            End Get
            Set(ByVal Value As CCapability)
                myCapability = Value
            End Set
        End Property

        Public Sub New()
        End Sub
        ''' <summary>全てのプロパティをコピーする</summary>
        Public Function Copy() As CIfaxCapability
            Dim [myClass] As New CIfaxCapability
            With [myClass]
                ' The copy gets the result of CCapability.Copy, not this instance's object.
                .Capability = Capability.Copy
            End With
            Return [myClass]
        End Function
        ''' <summary>全てのプロパティを比較する（オーバーロード）</summary>
        Public Overloads Function Equals(ByVal objInfo As CIfaxCapability) As Boolean
            Dim obj As CIfaxCapability = objInfo

            If Capability.Equals(obj.Capability) = False Then Return False

            Return True
        End Function
        Public Sub SetDefault()
            ' Resets the existing CCapability in place, so anything else holding that object sees
            ' the change. It throws if Capability was set to Nothing.
            myCapability.SetDefault()
        End Sub
    End Class
End Namespace
