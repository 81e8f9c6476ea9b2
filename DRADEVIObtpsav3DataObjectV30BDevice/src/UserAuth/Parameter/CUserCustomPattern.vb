Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    ''' <summary>
    ''' A user's own copy or scan custom pattern: whether it is on (On/Off) and the pattern chosen
    ''' (Default, Basic, Standard, Full, Custom1 to Custom3).
    ''' </summary>
    <XmlType(Namespace:="DataObjectV30B.Device.UserAuth.Parameter")> _
    Public Class CUserCustomPattern
        Public Property Enable() As String = "Off"
        Public Property CustomPattern() As String = ""

        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return Enable = "On"
            End Get
            Set(ByVal value As Boolean)
                Enable = If(value, "On", "Off")
            End Set
        End Property

        Public Function Copy() As CUserCustomPattern
            Return New CUserCustomPattern With {.Enable = Enable, .CustomPattern = CustomPattern}
        End Function
    End Class
End Namespace
