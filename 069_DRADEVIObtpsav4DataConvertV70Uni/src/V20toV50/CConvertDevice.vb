Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v4

Namespace V20toV50
    ''' <summary>
    ''' Converts the device record and its settings data from 2.0 to 5.0.
    ''' </summary>
    Public Class CConvertDevice


        ''' <summary>
        ''' Convert the CDevice object from the old version to the new version
        ''' </summary>
        ''' <param name="_Device">The CDevice object of original version</param>
        ''' <returns>The CDevice object of new version</returns>
        Public Shared Function DeviceToV50(ByVal _Device As v2.DataObject.CDevice) As v4.DataObjectV50.CDevice
            ' Only the five identity fields below are copied. Every other member of the new
            ' CDevice keeps what its constructor sets.
            Dim _DeviceV30 As New DataObjectV50.CDevice
            _DeviceV30.FWVersion = _Device.FWVersion
            _DeviceV30.HostAddress = _Device.HostAddress
            _DeviceV30.MacAddress = _Device.MacAddress
            _DeviceV30.ModelName = _Device.ModelName
            _DeviceV30.SysName = _Device.SysName
            Return _DeviceV30
        End Function


        ''' <summary>
        ''' Convert the CDeviceData object from the old version to the new version
        ''' </summary>
        ''' <param name="source">The CDeviceData object of original version</param>
        ''' <returns>The CDeviceData object of new version</returns>
        Public Shared Function DataDataToV50(ByVal source As v2.DataObject.Device.CDeviceData, _
                                             ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                                                                    As v4.DataObjectV50.Device.CDeviceData
            Dim DestV30 As v3.DataObjectV30.Device.CDeviceData = New v3.DataObjectV30.Device.CDeviceData
            ' Runs DataDataToV23, then DataDataToV30, then DataDataToV50. oAppOption reaches only
            ' the last step, and the 2.3 and 3.0 steps receive the data alone.
            Return v4.DataConvertV70.UnityToUnity.V30toV50.CConvertDevice.DataDataToV50( _
                        v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30( _
                        v2.DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source)), oAppOption)
        End Function
    End Class
End Namespace
