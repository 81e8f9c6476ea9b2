' Forwards whole-device and device-data conversion from V20 to V30 to the v3.DataConvertV30
' V20toV30 CConvertDevice.
Imports DRADEVIO.bt.psa.v3

Namespace V20toV30
    Public Class CConvertDevice
        ''' <summary>
        ''' The argument passes straight through, and the delegate's result is returned unchanged.
        ''' </summary>
        Public Overloads Shared Function DeviceToV30(ByVal _Device As v2.DataObject.CDevice) As v3.DataObjectV30.CDevice
            Return v3.DataConvertV30.UnityToUnity.V20toV30.CConvertDevice.DeviceToV30(_Device)
        End Function

        Public Overloads Shared Function DataDataToV30(ByVal source As v2.DataObject.Device.CDeviceData) As v3.DataObjectV30.Device.CDeviceData
            Return v3.DataConvertV30.UnityToUnity.V20toV30.CConvertDevice.DataDataToV30(source)
        End Function

    End Class
End Namespace
