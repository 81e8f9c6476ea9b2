' Converts top-level V50 device objects into their V521 counterparts. DevicetoV521 copies only
' identification fields. DataDatatoV521 builds a new V521 device data object and hands each
' address and authentication collection to its per-type converter, skipping parts that are Nothing
' in the source. The application option and the monochrome flag are forwarded only to the user and
' track collection converters.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common
Imports V50Comon = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine
Imports V521Comon = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V50toV521.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin

Namespace V50toV521
    Public Class CConvertDevice
        ''' <summary>
        ''' Convert V50 DataObject to V521
        ''' </summary>
        ''' <param name="_Device">V50 DataObject</param>
        ''' <returns>V521 DataObject</returns>
        Public Shared Function DevicetoV521(ByVal _Device As DataObjectV50.CDevice) As DataObjectV521.CDevice
            ' The result is always a new object; only the six identity fields below are copied,
            ' and every other member keeps its V521 default.
            Dim _DeviceV31 As DataObjectV521.CDevice

            _DeviceV31 = New DataObjectV521.CDevice

            _DeviceV31.FWVersion = _Device.FWVersion
            _DeviceV31.HostAddress = _Device.HostAddress
            _DeviceV31.MacAddress = _Device.MacAddress
            _DeviceV31.ModelName = _Device.ModelName
            _DeviceV31.SysName = _Device.SysName
            _DeviceV31.SysObjectId = _Device.SysObjectId

            Return _DeviceV31
        End Function



        ''' <summary>
        ''' Convert V50 CDeviceData to V521 CDeviceData
        ''' </summary>
        ''' <param name="_DeviceData">V50 object</param>
        ''' <param name="IsMonochrome">Monochrome flag</param>
        ''' <returns>V521 object</returns>
        Public Shared Function DataDatatoV521( _
                                      ByVal _DeviceData As DataObjectV50.Device.CDeviceData, _
                                      ByVal oAppOption As InterfaceDefine.AppOption.CAppOption, _
                                      ByVal IsMonochrome As Boolean) _
                                    As DataObjectV521.Device.CDeviceData
            Dim _DeviceDataV521 As DataObjectV521.Device.CDeviceData

            _DeviceDataV521 = New DataObjectV521.Device.CDeviceData

            'Address
            _DeviceDataV521.Address = New DataObjectV521.Device.CAddress
            ' The V521 address container is created even when the source has none, so callers
            ' always get a non-Nothing Address. Each collection inside it is converted only when
            ' the source has that collection; otherwise it is left as the new container set it.
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    _DeviceDataV521.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    _DeviceDataV521.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    _DeviceDataV521.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            'Authentication
            If _DeviceData.Authentication IsNot Nothing Then
                ' Unlike Address, Authentication stays Nothing in the result when the source has
                ' none.
                _DeviceDataV521.Authentication = New DataObjectV521.Device.CAuthentication
                ' AuthSetting is read without a Nothing check and passed with a Nothing target, so
                ' CAuthSetting.ConvertItem always builds a fresh V521 setting here.
                _DeviceDataV521.Authentication.AuthSetting = CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    ' Only the user converter receives oAppOption; IsMonochrome goes to both the
                    ' user and the track converters.
                    _DeviceDataV521.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption, IsMonochrome)
                End If

                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    _DeviceDataV521.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If

            End If
            Return _DeviceDataV521
        End Function

    End Class
End Namespace
