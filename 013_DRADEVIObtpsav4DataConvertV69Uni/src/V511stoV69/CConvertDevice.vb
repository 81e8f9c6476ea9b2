' Converts V511s device records into V69 ones. DevicetoV69 copies the device identity fields into
' a new object. DataDatatoV69 builds the device data by delegating each part to the per-type
' converters in the Address and UserAuth namespaces. Each source sub-collection is converted only
' when it is present, so absent parts stay at whatever the new V69 objects hold by default. The
' two extra arguments of DataDatatoV69 are only forwarded: the app option goes to the user
' conversion and the monochrome flag to the track conversion.
Imports System.Text

Namespace V511stoV69
    Public Class CConvertDevice

        ''' <summary>
        ''' Copies FWVersion, HostAddress, MacAddress, ModelName, SysName and SysObjectId into a
        ''' newly created V69 device, so the source is never modified.
        ''' </summary>
        Public Shared Function DevicetoV69(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV511s.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV69.CDevice
            Dim _DeviceV50 As New DRADEVIO.bt.psa.v4.DataObjectV69.CDevice
            _DeviceV50.FWVersion = _Device.FWVersion

            _DeviceV50.HostAddress = _Device.HostAddress
            _DeviceV50.MacAddress = _Device.MacAddress
            _DeviceV50.ModelName = _Device.ModelName
            _DeviceV50.SysName = _Device.SysName
            _DeviceV50.SysObjectId = _Device.SysObjectId
            Return _DeviceV50
        End Function

        Public Shared Function DataDatatoV69(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.CDeviceData

            Dim _DeviceDataV50 As New DRADEVIO.bt.psa.v4.DataObjectV69.Device.CDeviceData

            ' The result always gets an Address object, even when the source has none, so callers
            ' can read Address without a null check. Only its collections may be left unset.
            _DeviceDataV50.Address = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.CAddress
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    _DeviceDataV50.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V511stoV69.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    _DeviceDataV50.Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V511stoV69.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    _DeviceDataV50.Address.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V511stoV69.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If

            End If

            ' Unlike Address, Authentication is only created when the source has one. Otherwise
            ' the result keeps the default of a new V69 CDeviceData.
            If _DeviceData.Authentication IsNot Nothing Then
                _DeviceDataV50.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.CAuthentication
                ' Passing Nothing as the destination makes ConvertItem create a fresh
                ' CAuthSetting. The source AuthSetting is not null-checked here.
                _DeviceDataV50.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V511stoV69.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    ' The app option is forwarded to the user conversion; the monochrome flag is
                    ' forwarded only to the track conversion below.
                    _DeviceDataV50.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V511stoV69.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
                End If
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    _DeviceDataV50.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V511stoV69.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)

                End If

            End If
            Return _DeviceDataV50
        End Function
    End Class
End Namespace
