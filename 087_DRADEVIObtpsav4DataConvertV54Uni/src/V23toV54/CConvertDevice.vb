' Upgrades device records from V23 to V54. DevicetoV54 copies identifying fields directly, while
' DataDatatoV54 converts device data through the V30 converters.
Imports DRADEVIO.bt.psa.v4.DataObjectV54
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity
Imports DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V30toV54
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23

Namespace V23toV54
    Public Class CConvertDevice

        ''' <summary>
        ''' Exactly six identifying fields are copied one to one. Any other member of the new V54
        ''' device keeps whatever its constructor sets, and a Nothing argument raises
        ''' NullReferenceException at the first property read.
        ''' </summary>
        Public Shared Function DevicetoV54(ByVal _Device As V23.CDevice) As CDevice
            Dim _Device_tmp As New CDevice

            _Device_tmp.FWVersion = _Device.FWVersion
            _Device_tmp.HostAddress = _Device.HostAddress
            _Device_tmp.MacAddress = _Device.MacAddress
            _Device_tmp.ModelName = _Device.ModelName
            _Device_tmp.SysName = _Device.SysName
            _Device_tmp.SysObjectId = _Device.SysObjectId
            Return _Device_tmp
        End Function

        Public Shared Function _
        DataDatatoV54(ByVal source As V23.Device.CDeviceData, _
                          ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                          , ByVal IsMonochrome As Boolean) As Device.CDeviceData
            Dim _Device_tmp As New DataObjectV30.Device.CDeviceData
            ' The V23 data is first converted to V30, and neither oAppOption nor IsMonochrome is
            ' used at this hop.
            _Device_tmp = V23toV30.CConvertDevice.DataDataToV30(source)

            ' Both options go only to the V30toV54 stage, so any mapping that depends on them
            ' happens there.
            Return V30toV54.CConvertDevice.DataDatatoV54(_Device_tmp, oAppOption, IsMonochrome)
        End Function

    End Class
End Namespace
