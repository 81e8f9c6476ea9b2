Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v4.DataObjectV50
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataConvertV23
Imports DRADEVIO.bt.psa.v3.DataConvertV30
Imports DRADEVIO.bt.psa.v4.DataConvertV67
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V20toV50
    ''' <summary>
    ''' Convert data object between V20 and V50
    ''' </summary>
    Public Class CConvertDevice


        ''' <summary>
        ''' Convert Device from v2.0 to v5.0
        ''' </summary>
        ''' <param name="_Device"></param>
        Public Shared Function DeviceToV50(ByVal _Device As v2.DataObject.CDevice) As v4.DataObjectV50.CDevice
            ' Only firmware version, host address, MAC address, model name and system name are
            ' carried over. Every other field keeps what a new V50 CDevice starts with.
            Dim oResult As New v4.DataObjectV50.CDevice
            oResult.FWVersion = _Device.FWVersion
            oResult.HostAddress = _Device.HostAddress
            oResult.MacAddress = _Device.MacAddress
            oResult.ModelName = _Device.ModelName
            oResult.SysName = _Device.SysName
            Return oResult
        End Function

        ''' <summary>
        ''' Convert data object from v2.0 to v5.0
        ''' </summary>
        ''' <param name="source" out="false">  data v20</param>
        ''' <param name="oAppOption"></param>
        Public Shared Function DataDataToV50(ByVal source As v2.DataObject.Device.CDeviceData, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV50.Device.CDeviceData
            Dim dataV30 As New v3.DataObjectV30.Device.CDeviceData
            ' V20 device data is raised to V23 and then V30 before the V50 step. The inner call
            ' runs first.
            dataV30 = v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(v2.DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source))

            ' oAppOption is only handed to this V30 to V50 step, not to the earlier hops.
            Return UnityToUnity.V30toV50.CConvertDevice.DataDataToV50(dataV30, oAppOption)


        End Function
    End Class
End Namespace
