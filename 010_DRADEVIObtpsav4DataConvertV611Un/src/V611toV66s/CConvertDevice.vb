' Builds V66s device objects from V611 ones. DevicetoV66s copies the identity fields.
' DataDatatoV66s assembles the address-book and authentication sections by handing each present
' source part to its section converter. Parts that are Nothing in the source are skipped and not
' assigned.
Imports DRADEVIO.bt.psa.v4.DataObjectV66s.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V611toV66s
Public Class CConvertDevice
    Public Shared Function DevicetoV66s(_Device As DataObjectV611.CDevice) As DataObjectV66s.CDevice

        ' Returns a new object on each call; only these six fields are set from the source.
        Dim glancesdevice As DataObjectV66s.CDevice = New DataObjectV66s.CDevice()

        glancesdevice.FWVersion = _Device.FWVersion
        glancesdevice.HostAddress = _Device.HostAddress
        glancesdevice.MacAddress = _Device.MacAddress
        glancesdevice.ModelName = _Device.ModelName
        glancesdevice.SysName = _Device.SysName
        glancesdevice.SysObjectId = _Device.SysObjectId

        Return glancesdevice

    End Function

    Public Shared Function DataDatatoV66s(_DeviceData As DataObjectV611.Device.CDeviceData, _AppOption As CAppOption, IsMonochrome As Boolean) As DataObjectV66s.Device.CDeviceData

        Dim device_v66s As CDeviceData = New CDeviceData()
        ' Address is created even when the source has no address book, so the result always has a
        ' non-Nothing Address.
        device_v66s.Address = New CAddress

        '----アドレス帳
        If (_DeviceData.Address Is Nothing = False) Then

            '----短縮相手帳
            If (_DeviceData.Address.AbbrCollection Is Nothing = False) Then
                device_v66s.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If

            '----短縮グループ
            If (_DeviceData.Address.GroupAbbrCollection Is Nothing = False) Then
                device_v66s.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If

            '----Key割当短縮
            If (_DeviceData.Address.ProgramKeyCollection Is Nothing = False) Then
                device_v66s.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If

        End If

        Dim IsNeedTrack As Boolean
        '----アクセス制御
        If (_DeviceData.Authentication Is Nothing = False) Then
            ' Authentication is assigned only when the source has one.
            device_v66s.Authentication = New CAuthentication

            ' This option lets CAuthSetting.ConvertItem resolve a 'UserSelect' track type to
            ' 'OnWithUserAuthentication' (True) or 'None' (False). Passing Nothing as dest makes
            ' ConvertItem create the object.
            IsNeedTrack = _AppOption.BulkFunctionConvertUserSelect

            '----アカウント管理設定 2012/01/23 add
            device_v66s.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)


            '----ユーザー登録
            If (_DeviceData.Authentication.UserCollection Is Nothing = False) Then
                device_v66s.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If

            '----トラック登録
            If (_DeviceData.Authentication.TrackCollection Is Nothing = False) Then
                ' IsMonochrome is used only by the track conversion.
                device_v66s.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
            End If

        End If

        Return device_v66s

    End Function

End Class
End Namespace
