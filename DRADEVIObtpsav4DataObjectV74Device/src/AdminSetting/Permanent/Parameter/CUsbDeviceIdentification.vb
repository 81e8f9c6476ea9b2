Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' Device identification of a third-party USB card reader (card type ExtraCardType_117),
    ''' sent under CardAuthSetting. No caller reads or sets a field of it: it is created, copied,
    ''' compared and, for other card types, cleared to Nothing before the setting is sent.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CUsbDeviceIdentification

        Public Sub New()
        End Sub

        Public Function Copy() As CUsbDeviceIdentification
            Return New CUsbDeviceIdentification
        End Function

        ''' <summary>
        ''' The class holds no data, so any two instances are equal; Nothing is not.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CUsbDeviceIdentification) As Boolean
            Return objInfo IsNot Nothing
        End Function

    End Class

End Namespace
