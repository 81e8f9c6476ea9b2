' Converts a whole device object, or just its data part, from the DataObjectV30 model to the
' v2.DataObject model. Each call goes directly to the V30toV20 CConvertDevice converter in the
' DataConvertV30 library, with no DataObjectV23 step in between and no logic added here.
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v2.DataObject.Device

Namespace V30toV20
Public Class CConvertDevice

#Region "Device"
    ''************************************************************************************
    ''' <history>v2.000  2014.03.21  合併計画対応
    '''          v2.060  2014.05.09  RC Patch Start Dokodemo
    ''' </history>
    ''************************************************************************************
    Public Shared Function DeviceToV20(ByVal _Device As psa.v3.DataObjectV30.CDevice) As v2.DataObject.CDevice
        ' The returned v2 device is exactly what the DataConvertV30 converter builds from _Device.
        Return v3.DataConvertV30.UnityToUnity.V30toV20.CConvertDevice.DeviceToV20(_Device)
    End Function
#End Region

#Region "Device.Data"
    ''************************************************************************************
    ''' <history>v2.000  2014.03.21  合併計画対応
    '''          v2.060  2014.05.09  RC Patch Start Dokodemo
    ''' </history>
    ''************************************************************************************
    Public Shared Function DataDataToV20(ByVal source As psa.v3.DataObjectV30.Device.CDeviceData) As v2.DataObject.Device.CDeviceData
        ' The device data alone is delegated in the same direct way, without the DataObjectV23 hop
        ' used by the other V30toV20 converters.
        Return v3.DataConvertV30.UnityToUnity.V30toV20.CConvertDevice.DataDataToV20(source)
    End Function
#End Region
End Class
End Namespace
