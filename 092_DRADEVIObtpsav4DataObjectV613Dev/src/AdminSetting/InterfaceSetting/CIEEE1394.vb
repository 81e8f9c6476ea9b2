' Carries no settings: Copy returns a new instance, and Equals returns True whatever it is given,
' including Nothing.
Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting
    <XmlType(Namespace:="DataObjectV613.Device.AdminSetting.InterfaceSetting")> _
    Public Class CIEEE1394

        Public Function Copy() As CIEEE1394
            Return (New CIEEE1394)
        End Function

        Public Function Equals(ByVal objInfo As CIEEE1394) As Boolean
            Return (True)
        End Function

    End Class
End Namespace
