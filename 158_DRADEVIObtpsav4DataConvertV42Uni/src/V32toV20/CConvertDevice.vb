' Converts V3.2 device objects and device data to the V2.0 model in one hop. Each call goes
' straight to the same-named converter in DataConvertV32, with no V3.0 or V2.3 stage, and the
' functions keep no state.
Namespace V32toV20
Public Class CConvertDevice
    'V3.2->V2.0
    Public Shared Function DeviceToV20(ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV32.CDevice) As DRADEVIO.bt.psa.v2.DataObject.CDevice

        Dim tempDevice As DRADEVIO.bt.psa.v2.DataObject.CDevice = DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV20.CConvertDevice.DeviceToV20(_Device)
        Return tempDevice

    End Function

    ''' <summary>
    ''' DVC-V3.2->DVC-V2.0
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DataDataToV20(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.CDeviceData) As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData

        'V3.2->V2.0
        Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV20.CConvertDevice.DataDataToV20(source)

    End Function
End Class
End Namespace
