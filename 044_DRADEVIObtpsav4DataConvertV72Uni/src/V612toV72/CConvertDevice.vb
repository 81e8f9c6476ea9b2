' Builds V72 device objects. DevicetoV72 makes a light copy of a device's identifying fields.
' DataDatatoV72 assembles V72 device data from V612 data by handing the address book and user
' authentication parts to the per-area converters. Each optional source part is checked for
' Nothing before its converter runs, so absent parts are not converted.
Namespace V612toV72
Public Class CConvertDevice

#Region "Load簡易Device取得"
    ''' <summary>
    ''' Takes an object that is already of the V72 type and returns a new instance carrying only six
    ''' fields: firmware version, host address, MAC address, model name, system name and object id.
    ''' Every other member keeps the new instance's defaults.
    ''' </summary>
    Public Shared Function DevicetoV72(ByVal _Device As DataObjectV72.CDevice) As DataObjectV72.CDevice
        Dim ReturnDevice As New DataObjectV72.CDevice
        ReturnDevice.FWVersion = _Device.FWVersion
        ReturnDevice.HostAddress = _Device.HostAddress
        ReturnDevice.MacAddress = _Device.MacAddress
        ReturnDevice.ModelName = _Device.ModelName
        ReturnDevice.SysName = _Device.SysName
        ReturnDevice.SysObjectId = _Device.SysObjectId
        Return ReturnDevice
    End Function
#End Region

#Region "Load共通Device取得"
    Public Shared Function DataDatatoV72(ByVal _DeviceData As DataObjectV612.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV72.Device.CDeviceData
        Dim ReturnDeviceData As New DataObjectV72.Device.CDeviceData
        'Addressの取得
        ReturnDeviceData.Address = New DataObjectV72.Device.CAddress
        If IsNothing(_DeviceData.Address) = False Then
            If IsNothing(_DeviceData.Address.AbbrCollection) = False Then
                ReturnDeviceData.Address.AbbrCollection = DataConvertV72.UnityToUnity.V612toV72.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If IsNothing(_DeviceData.Address.GroupAbbrCollection) = False Then
                ReturnDeviceData.Address.GroupAbbrCollection = DataConvertV72.UnityToUnity.V612toV72.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If IsNothing(_DeviceData.Address.ProgramKeyCollection) = False Then
                ReturnDeviceData.Address.ProgramKeyCollection = DataConvertV72.UnityToUnity.V612toV72.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If
        'ユーザー情報の取得
        If IsNothing(_DeviceData.Authentication) = False Then
            ' When the source Authentication is Nothing, this block is skipped and Authentication
            ' stays as the new CDeviceData holds it.
            ReturnDeviceData.Authentication = New DataObjectV72.Device.CAuthentication
            ' This option decides how a V612 'UserSelect' track type is resolved.
            ' CAuthSetting.ConvertItem turns it into 'OnWithUserAuthentication' when the option is
            ' True and into 'None' otherwise.
            Dim IsUserSelect As Boolean = _AppOption.BulkFunctionConvertUserSelect
            ' AuthSetting is converted without a Nothing check. Passing Nothing as dest makes
            ' ConvertItem allocate a fresh V72 setting.
            ReturnDeviceData.Authentication.AuthSetting = DataConvertV72.UnityToUnity.V612toV72.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsUserSelect)
            If IsNothing(_DeviceData.Authentication.UserCollection) = False Then
                ' IsMonochrome is passed on unchanged to both the user converter and the track
                ' collection converter.
                ReturnDeviceData.Authentication.UserCollection = DataConvertV72.UnityToUnity.V612toV72.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
            End If
            If IsNothing(_DeviceData.Authentication.TrackCollection) = False Then
                ReturnDeviceData.Authentication.TrackCollection = DataConvertV72.UnityToUnity.V612toV72.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
            End If
        End If
        Return ReturnDeviceData
    End Function
#End Region

End Class
End Namespace
