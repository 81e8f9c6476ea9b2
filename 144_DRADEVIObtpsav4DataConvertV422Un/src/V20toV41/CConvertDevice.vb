Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Namespace V20toV41
''' <summary>
''' Entry point for whole V2.0 device records going to V4.1. Both methods hand their input straight
''' to the V4.1 converter.
''' </summary>
Public Class CConvertDevice
    ''' <summary>
    ''' Convert function for device data
    ''' </summary>
    ''' <param name="_Device">Device data V2.0 need to convert</param>
    ''' <returns>Device data V4.1 converted</returns>
    ''' <remarks>Convert device data V2.0 to V4.1</remarks>
    Public Overloads Shared Function DeviceToV41(ByVal _Device As DRADEVIO.bt.psa.v2.DataObject.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV41.CDevice
        ' The whole device record is converted in one call, with no stops at V2.3, V3.0 or V4.0.
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V20toV41.CConvertDevice.DeviceToV41(_Device)
    End Function
    ''' <summary>
    ''' Convert function for DeviceData object
    ''' </summary>
    ''' <param name="source">Device data V2.0 need to convert</param>
    ''' <returns>Device data V4.1 converted</returns>
    ''' <remarks>Convert device data V2.0 to V4.1</remarks>
    Public Overloads Shared Function DataDataToV41(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.CDeviceData
        ' Only the device data part is converted here, not the whole device record.
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V20toV41.CConvertDevice.DataDataToV41(source)
    End Function
End Class
End Namespace
