' Builds V63 device objects from their V515s counterparts. DevicetoV63 copies the device identity
' fields. DataDatatoV63 assembles the device data by handing each address and authentication part
' to the converters in the Address and UserAuth namespaces, passing on the application option and
' monochrome flag only where those converters take them. Each result is a new V63 object and the
' source is only read.
Imports DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V515stoV63.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V515stoV63.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V515stoV63.Admin
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device

Namespace V515stoV63
Public Class CConvertDevice

    '===============================================================================
    '説明  : Function名  CDevice V515sObjectToV63(CDevice).
    '引数  : CDevice :コンバート元のオブジェクト
    '戻り値: V63 CDevice オブジェクト
    '===============================================================================
    Public Shared Function DevicetoV63(ByVal _Device As DataObjectV515s.CDevice) As DataObjectV63.CDevice
        ' A new V63 device is always created, and the six identity values are copied unchanged.
        Dim _DeviceV63 As New DataObjectV63.CDevice

        _DeviceV63.FWVersion = _Device.FWVersion
        _DeviceV63.HostAddress = _Device.HostAddress
        _DeviceV63.MacAddress = _Device.MacAddress
        _DeviceV63.ModelName = _Device.ModelName
        _DeviceV63.SysName = _Device.SysName
        _DeviceV63.SysObjectId = _Device.SysObjectId

        Return _DeviceV63
    End Function

    '===============================================================================
    '説明  : Function名  CDeviceData V515sObjectToV63(CDeviceData).
    '引数  : CDeviceData :コンバート元のオブジェクト
    '　　　  oAppOption  :AppOption Object
    'IsMonochrome:Monochromeかどうか
    '戻り値: V63 CDeviceData オブジェクト
    '===============================================================================
    Public Shared Function DataDatatoV63(ByVal _DeviceData As DataObjectV515s.Device.CDeviceData, _
                                         ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                         ByVal IsMonochrome As Boolean) As DataObjectV63.Device.CDeviceData
        ' The result is always a new instance, independent of any earlier conversion.
        Dim _DeviceDataV63 As New DataObjectV63.Device.CDeviceData

        '*************************************************************************************
        'Address 
        '*************************************************************************************
        _DeviceDataV63.Address = New DataObjectV63.Device.CAddress

        ' The V63 Address object is created even when the source has none, so callers always get a
        ' non-null Address. Each sub-collection is converted only when the source collection
        ' exists; otherwise it keeps whatever a new CAddress starts with.
        If Not _DeviceData.Address Is Nothing Then
            'Address-Abbr
            If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                _DeviceDataV63.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            'Address-GroupAbbr
            If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                _DeviceDataV63.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            'Address-ProgramKey
            If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                _DeviceDataV63.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If
        '*************************************************************************************
        'Authentication
        '*************************************************************************************
        'Authentication
        If Not _DeviceData.Authentication Is Nothing Then
            ' Unlike Address, Authentication is created only when the source has it, so a source
            ' without authentication data leaves the V63 Authentication at the value a new
            ' CDeviceData holds.
            _DeviceDataV63.Authentication = New DataObjectV63.Device.CAuthentication

            ' Passing Nothing as the destination makes ConvertItem create a new V63 auth setting.
            _DeviceDataV63.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
            'User
            If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                ' The application option is used only by the user conversion, and IsMonochrome
                ' only by the track conversion below.
                _DeviceDataV63.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
            End If
            'Track
            If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                _DeviceDataV63.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
            End If
        End If

        Return _DeviceDataV63
    End Function
End Class
End Namespace
