' Entry points for turning V42 device objects into V422 ones. DeviceToV422 copies the identity
' fields into a new device object, while DataDataToV422 assembles the device data by handing the
' address book and authentication parts to the converters in the Address and UserAuth namespaces,
' skipping any part the source lacks.
Imports DRADEVIO.bt.psa.v4.DataObjectV422

Namespace V42toV422
Public Class CConvertDevice

#Region "CDevice"
    Public Shared Function DeviceToV422(ByVal _Device As DataObjectV42.CDevice) As DataObjectV422.CDevice
        Dim result As New DataObjectV422.CDevice
        result.FWVersion = _Device.FWVersion
        result.HostAddress = _Device.HostAddress
        result.MacAddress = _Device.MacAddress
        result.ModelName = _Device.ModelName
        result.SysName = _Device.SysName
        result.SysObjectId = _Device.SysObjectId
        Return result
    End Function
#End Region

#Region "CDeviceData"
    Public Shared Function DataDataToV422(ByVal _DeviceData As DataObjectV42.Device.CDeviceData) As DataObjectV422.Device.CDeviceData
        Dim result As New DataObjectV422.Device.CDeviceData

        'アドレス帳 CAddress
        result.Address = New DataObjectV422.Device.CAddress
        ' The result always gets an Address object, even when the source has none, so callers see
        ' an empty address book instead of Nothing; each of the three collections is converted
        ' only when the source one is present.
        If _DeviceData.Address IsNot Nothing Then
            '短縮 List<CAbbr>
            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                result.Address.AbbrCollection = V42toV422.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            'グループ短縮 List<CGroupAbbr>
            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                result.Address.GroupAbbrCollection = V42toV422.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            'プログラム List<CProgramKey>
            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                result.Address.ProgramKeyCollection = V42toV422.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        '認証 CAuthentication
        If _DeviceData.Authentication IsNot Nothing Then
            ' Unlike Address, Authentication is created only when the source has one. Passing
            ' Nothing as the destination to ConvertItem makes it build a fresh AuthSetting.
            result.Authentication = New DataObjectV422.Device.CAuthentication
            '設定情報 CAuthSetting
            result.Authentication.AuthSetting = V42toV422.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
            'ユーザー情報 List<CUser>
            If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                result.Authentication.UserCollection = V42toV422.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection)
            End If
            '部門情報 List<CTrack>
            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                result.Authentication.TrackCollection = V42toV422.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
            End If
        End If

        Return result
    End Function
#End Region

End Class
End Namespace
