' Settings holder for an IEEE 1394 interface that carries no values: Copy returns a fresh empty
' instance, and Equals returns True without reading its argument.
Imports System
Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting
<XmlType(Namespace:="DataObjectV61.Device.AdminSetting.InterfaceSetting")> Public Class CIEEE1394

    Public Sub New()
    End Sub

    Public Function Copy() As CIEEE1394
        Dim tmp As New CIEEE1394
        With tmp
        End With
        Return tmp
    End Function

    Public Function Equals(ByVal objInfo As CIEEE1394) As Boolean
        With objInfo
        End With
        Return True
    End Function

End Class

End Namespace
