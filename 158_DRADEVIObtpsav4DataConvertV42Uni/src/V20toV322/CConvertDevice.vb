' Converts a whole v2 device, or just its device data, to V322 by forwarding each call to the
' same-named CConvertDevice in DataConvertV322 and returning its result unchanged.
Imports DRADEVIO.bt.psa.v4.DataObjectV322
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V20toV322

Namespace V20toV322
    Public Class CConvertDevice
        Public Shared Function DeviceToV322(ByVal _Device As DRADEVIO.bt.psa.v2.DataObject.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV322.CDevice
            Dim objDevice As DRADEVIO.bt.psa.v4.DataObjectV322.CDevice
            objDevice = DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V20toV322.CConvertDevice.DeviceToV322(_Device)
            Return objDevice
        End Function
        ''' <summary>
        ''' Device-data counterpart of DeviceToV322. The full type name is needed because this class
        ''' shares its name with the one it forwards to.
        ''' </summary>
        Public Shared Function DataDataToV322(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.CDeviceData
            Dim dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.CDeviceData
            dest = DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V20toV322.CConvertDevice.DataDataToV322(source)
            Return dest
        End Function
    End Class
End Namespace
