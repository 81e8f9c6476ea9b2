' Builds V65 device objects from their V72 counterparts. DevicetoV65 copies the identity fields of
' a device. DataDatatoV65 assembles V65 device data by delegating each address-book collection and
' each authentication part to the per-type converters in the Address and UserAuth namespaces. It
' passes the application options, and the monochrome flag for track data, to the converters that
' need them.
Imports V72 = DRADEVIO.bt.psa.v4.DataObjectV72
Imports V65 = DRADEVIO.bt.psa.v4.DataObjectV65

Namespace V72toV65
    Public Class CConvertDevice
        Public Shared Function DevicetoV65(_Device As V72.CDevice) As V65.CDevice

            ' Every call returns a new V65 device, and only these six identity properties are
            ' carried over.
            Dim NewDevice As New V65.CDevice
            NewDevice.FWVersion = _Device.FWVersion
            NewDevice.HostAddress = _Device.HostAddress
            NewDevice.MacAddress = _Device.MacAddress
            NewDevice.ModelName = _Device.ModelName
            NewDevice.SysName = _Device.SysName
            NewDevice.SysObjectId = _Device.SysObjectId
            Return NewDevice

        End Function

        Public Shared Function DataDatatoV65(_DeviceData As V72.Device.CDeviceData,
                                             _AppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption,
                                             IsMonochrome As Boolean) As V65.Device.CDeviceData
            ' The V65 Address object is created even when the source has no address book.
            ' Authentication, in contrast, stays unset unless the source has one. Each source
            ' collection that is Nothing is skipped rather than converted.
            Dim NewDeviceData As New V65.Device.CDeviceData

            '' アドレス帳
            NewDeviceData.Address = New V65.Device.CAddress

            'V65CAddressにV72CAddress.単票宛先クラスのCreateCollectionでイニシャライズ
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    NewDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                'V65CAddressにV72CAddress.グループ宛先クラスのConvertでイニシャライズ
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    NewDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                'V65CAddressにV72CAddress.プログラムキー宛先クラスのConvertでイニシャライズ
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    NewDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            'クラス直下プロパティ
            'ユーザ認証
            If _DeviceData.Authentication IsNot Nothing Then

                'V65CAuthのAuthSettingクラスを渡す
                NewDeviceData.Authentication = New V65.Device.CAuthentication
                ' The bulk user-select option becomes the IsNeedTrack argument. It decides whether
                ' a UserSelect track type turns into OnWithUserAuthentication (True) or None
                ' (False).
                Dim bIsConverUserSelect As Boolean = _AppOption.BulkFunctionConvertUserSelect
                ' Passing Nothing as dest makes CAuthSetting.ConvertItem create a fresh V65 auth
                ' setting, which is then stored here.
                NewDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, bIsConverUserSelect)

                'V65CAuthのユーザコレクションを作成
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    NewDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If

                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    ' Only the track conversion receives IsMonochrome in addition to the
                    ' application options.
                    NewDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
                End If

            End If

            Return NewDeviceData
        End Function

    End Class


End Namespace
