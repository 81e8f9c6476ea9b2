' Top-level V50 to V61 device conversion. DevicetoV61 copies the device identity fields.
' DataDatatoV61 rebuilds the device data by handing the address book and authentication parts to
' the per-area converters in the Address and UserAuth namespaces. Parts absent in the source stay
' unset in the result, except the address container, which is always created.
Imports ObjCommonV6 = DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V50toV61.Admin


Namespace V50toV61
    Public Class CConvertDevice
        Public Shared Function DevicetoV61(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV50.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV61.CDevice
            ' Only the six identity fields below are copied; every other property of the new V61
            ' device keeps its default.
            Dim _DeviceV61 As New DRADEVIO.bt.psa.v4.DataObjectV61.CDevice
            _DeviceV61.FWVersion = _Device.FWVersion
            _DeviceV61.HostAddress = _Device.HostAddress
            _DeviceV61.MacAddress = _Device.MacAddress
            _DeviceV61.ModelName = _Device.ModelName
            _DeviceV61.SysName = _Device.SysName
            _DeviceV61.SysObjectId = _Device.SysObjectId

            Return _DeviceV61
        End Function

        Public Shared Function DataDatatoV61(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV50.Device.CDeviceData, ByVal oAppOption As AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV61.Device.CDeviceData
            Dim _DeviceDataV61 As New DRADEVIO.bt.psa.v4.DataObjectV61.Device.CDeviceData
            ' The address container exists even when the source has no Address. Its three
            ' collections stay unset unless the matching source collection is present.
            _DeviceDataV61.Address = New DRADEVIO.bt.psa.v4.DataObjectV61.Device.CAddress
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    _DeviceDataV61.Address.AbbrCollection = V50toV61.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    _DeviceDataV61.Address.GroupAbbrCollection = V50toV61.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    _DeviceDataV61.Address.ProgramKeyCollection = V50toV61.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            If _DeviceData.Authentication IsNot Nothing Then
                ' Authentication is created only when the source has it. Its AuthSetting is
                ' converted with a Nothing destination, so CAuthSetting.ConvertItem builds a new
                ' object. AuthSetting is not checked here, so it must be set whenever
                ' Authentication is.
                _DeviceDataV61.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV61.Device.CAuthentication
                _DeviceDataV61.Authentication.AuthSetting = V50toV61.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    ' oAppOption reaches only the user converter, and IsMonochrome only the user
                    ' and track converters.
                    _DeviceDataV61.Authentication.UserCollection = V50toV61.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption, IsMonochrome)
                End If
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    _DeviceDataV61.Authentication.TrackCollection = V50toV61.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If
            Return _DeviceDataV61
        End Function

    End Class
End Namespace
