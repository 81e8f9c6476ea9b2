' Entry points for turning V345 device objects into V612 ones. DevicetoV612 copies the basic
' identity fields of a device. DataDatatoV612 converts the address book and authentication parts
' of the device data, handing each collection to its converter class under the Address and
' UserAuth namespaces. Each method builds and returns a new V612 object.
Namespace V345toV612
Public Class CConvertDevice
    ''' <summary>
    ''' 機器情報の変換
    ''' </summary>
    ''' <param name="_Device"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DevicetoV612(ByVal _Device As v4.DataObjectV345.CDevice) As DataObjectV612.CDevice
        ' Only these six identification fields are copied; every other member of the new V612
        ' device keeps whatever the V612 constructor gives it.
        Dim _DeviceV612 As New DataObjectV612.CDevice
        With _DeviceV612
            'Basic
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId
        End With
        Return _DeviceV612
    End Function
    ''' <summary>
    ''' 機器info DataList変換
    ''' </summary>
    ''' <param name="_DeviceData"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DataDatatoV612(ByVal _DeviceData As DataObjectV345.Device.CDeviceData, ByVal _AppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV612.Device.CDeviceData
        Dim _DeviceDataV612 As New DataObjectV612.Device.CDeviceData

        'Address
        _DeviceDataV612.Address = New v4.DataObjectV612.Device.CAddress
        ' The Address container is always created, even when the source has none, so callers
        ' always receive a non-Nothing Address. Each collection inside it is converted only when
        ' the source collection exists; otherwise the V612 default is left in place.
        If _DeviceData.Address IsNot Nothing Then
            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                _DeviceDataV612.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                _DeviceDataV612.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                _DeviceDataV612.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If

        End If
        'Authentication
        If _DeviceData.Authentication IsNot Nothing Then
            ' Unlike Address, Authentication is created only when the source has one, so it stays
            ' at the V612 default when the source lacks it.
            _DeviceDataV612.Authentication = New v4.DataObjectV612.Device.CAuthentication

            'AuthSetting
            _DeviceDataV612.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

            'UserCollection
            If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                ' The app options go only to the user converter, and IsMonochrome goes only to the
                ' track converter below; this method reads neither itself.
                _DeviceDataV612.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If
            'TrackCollection
            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                _DeviceDataV612.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
            End If
        End If

        Return _DeviceDataV612
    End Function
End Class
End Namespace
