' Forwards a v2.3 device, or its device data, to the same-named converters under
' v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice and returns the v3.0 result unchanged,
' with no checks or state of its own.
Namespace V23toV30
    Public Class CConvertDevice

#Region " Public common method "

        Public Overloads Shared Function DeviceToV30(ByVal _Device As v2.DataObjectV23.CDevice) As v3.DataObjectV30.CDevice
            Dim _DeviceV30 As v3.DataObjectV30.CDevice
            _DeviceV30 = v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DeviceToV30(_Device)
            Return _DeviceV30
        End Function

        Public Shared Overloads Function DataDataToV30(ByVal source As v2.DataObjectV23.Device.CDeviceData) As v3.DataObjectV30.Device.CDeviceData
            Return v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source)
        End Function

#End Region

    End Class
End Namespace
