Imports DRADEVIO.bt.psa.v2.DataObject

Namespace V30toV20

''' <summary>
''' Provides the method to convert device data from the V3.0 to the V2.0 data format.
''' </summary>
Public Class CConvertDevice

    ''' <summary>
    ''' Converts the device list to v2 device list.
    ''' </summary>
    ''' <param name="_Device">Model list</param>
    ''' <returns>V2 model list</returns>
    Public Shared Function DeviceToV20(ByVal _Device As v3.DataObjectV30.CDevice) As v2.DataObject.CDevice
        ' Unlike the per-type converters in this namespace, this hands the whole device to the v3
        ' library's V3.0-to-V2.0 converter instead of chaining through V2.3.
        Return v3.DataConvertV30.UnityToUnity.V30toV20.CConvertDevice.DeviceToV20(_Device)
    End Function

#Region "DeviceData"
    ''' <summary>
    ''' Converts the device data to v2 device data.
    ''' </summary>
    ''' <param name="source">V3 Device data</param>
    ''' <returns>V2 Device data</returns>
    Public Shared Function DataDataToV20(ByVal source As v3.DataObjectV30.Device.CDeviceData) As v2.DataObject.Device.CDeviceData
        ' Same delegation, and DataDataToV20 keeps the name used by the v3 library.
        Return v3.DataConvertV30.UnityToUnity.V30toV20.CConvertDevice.DataDataToV20(source)
    End Function
#End Region

End Class
End Namespace
