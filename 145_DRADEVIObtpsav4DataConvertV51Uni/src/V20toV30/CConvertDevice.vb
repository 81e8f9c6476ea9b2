' Exposes whole-device and device-data conversion from V2.0 to V3.0. Each call is delegated to the
' converter of the same name in the DataConvertV30 library, and its result is returned as is.
Namespace V20toV30
    ''' <summary>
    ''' device v20 to v30.
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice

        ''' <summary>
        ''' CDevice.
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV30(ByVal _Device As DRADEVIO.bt.psa.v2.DataObject.CDevice) As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice
            ' The device is handed over whole and nothing is converted here, so any change to the
            ' V2.0-to-V3.0 device mapping belongs in the library converter.
            Dim result As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V20toV30.CConvertDevice.DeviceToV30(_Device)
            Return result
        End Function

        ''' <summary>
        ''' CDeviceData.
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV30(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData
            ' DataDataToV30 forwards the device data the same way and returns the library's V3.0
            ' device data unchanged.
            Dim result As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V20toV30.CConvertDevice.DataDataToV30(source)
            Return result
        End Function

    End Class

End Namespace
