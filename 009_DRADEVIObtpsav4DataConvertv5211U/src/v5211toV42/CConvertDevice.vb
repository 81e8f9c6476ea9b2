' Builds V42 device and device-data objects from their V5211 counterparts. DeviceToV42 copies the
' identifying fields of the device. DataDataToV42 assembles the address book and authentication
' sections, handing each collection to the matching converter in the Address and UserAuth
' namespaces and skipping any source section or collection that is Nothing. The application option
' decides how the authentication track type is mapped and is also passed to the user conversion.
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device

Namespace v5211toV42
Public Class CConvertDevice

    Public Shared Function DeviceToV42(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV5211.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV42.CDevice
        Dim retDevice As New DataObjectV42.CDevice

        With retDevice
            ' Plain value copies; no field is checked or reformatted.
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId
        End With

        Return retDevice
    End Function

    Public Shared Function DataDataToV42(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.CDeviceData
        Dim retDeviceData As New DataObjectV42.Device.CDeviceData

        With retDeviceData

            ' Address is always created, so the result never has a Nothing Address even when the
            ' source has none; its collections are only set when the matching source collection
            ' exists.
            .Address = New DataObjectV42.Device.CAddress

            If _DeviceData.Address IsNot Nothing Then

                '短縮宛先
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    .Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                'グループ短縮
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    .Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                'プログラムボタン
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    .Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            '認証関連項目
            If _DeviceData.Authentication IsNot Nothing Then

                ' Authentication is only created when the source has it, so callers must allow for
                ' it being left unset.
                .Authentication = New DataObjectV42.Device.CAuthentication

                ' This flag decides how CAuthSetting.ConvertItem maps a "UserSelect" track type:
                ' True gives "OnWithUserAuthentication", False gives "None". AuthSetting is then
                ' converted with Nothing as the destination, so ConvertItem creates a fresh
                ' object.
                Dim isNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect

                '認証編集関連項目
                .Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, isNeedTrack)

                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    ' The whole application option goes to the user converter, not only the track
                    ' flag.
                    .Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If

                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    .Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If

            End If

        End With


        Return retDeviceData
    End Function
End Class
End Namespace
