' Builds V74 device objects from existing data. DevicetoV74 copies six identity fields of a V74
' CDevice into a new instance. DataDatatoV74 maps a V66s CDeviceData into a new V74 CDeviceData
' one category at a time, handing each part to the matching converter in the Address and UserAuth
' namespaces. The application options and the monochrome flag are passed through to the
' authentication converters, which take them as inputs.
Imports CV74 = DRADEVIO.bt.psa.v4.DataObjectV74
Imports CV66s = DRADEVIO.bt.psa.v4.DataObjectV66s

Namespace V66stoV74
Public Class CConvertDevice

#Region "CDeviceDataをバージョンUpし反映する"

    Public Shared Function DevicetoV74(ByVal _Device As CV74.CDevice) As CV74.CDevice

        ' Because a new instance is filled, only FWVersion, HostAddress, MacAddress, ModelName,
        ' SysName and SysObjectId are carried over; every other member keeps the value a new
        ' CDevice starts with.
        Dim _ActualDevice As CV74.CDevice = New CV74.CDevice

        With _ActualDevice
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId
        End With

        Return _ActualDevice

    End Function

#End Region

#Region "DeviceDataクラスへ反映する"

    ''' <summary>
    ''' V66sとV74でアカウントトラック型が異なるデバイス対応
    ''' </summary>
    Public Shared Function DataDatatoV74(ByVal _DeviceData As CV66s.Device.CDeviceData, _
                                          ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                          ByVal IsMonochrome As Boolean) As CV74.Device.CDeviceData

        Dim _ActualDeviceData As New CV74.Device.CDeviceData


        'カテゴリー毎にマッピング処理を実装

        '<Address>
        _ActualDeviceData.Address = New CV74.Device.CAddress
        ' The V74 Address object is created even when the source has no address section, so the
        ' result always has an Address; each of its three collections is converted only when the
        ' source collection is non-null.
        If _DeviceData.Address IsNot Nothing Then
            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                _ActualDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                _ActualDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                _ActualDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        '<Authentication>
        If _DeviceData.Authentication IsNot Nothing Then
            ' Unlike Address, Authentication stays unset on the result when the source has no
            ' authentication section.
            _ActualDeviceData.Authentication = New CV74.Device.CAuthentication

            '2011.09.14 Authenticationの分岐、移植　---Start
            'UserCollectionにUserSelectの異常値(なぜ？)が入っている可能性が高い
            'アカウントトラック使用の有りなしで、値が異なる可能性あり
            Dim _IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect

            '<AuthSetting>
            _ActualDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, _
                                                                                             Nothing, _IsNeedTrack)
            ' The AuthSetting above is converted without a null check, with Nothing as dest so a
            ' new object is created, and with the AppOption flag that decides how a UserSelect
            ' track type is mapped. Users, in contrast, are converted only when a source
            ' collection exists, and they also receive the options and the monochrome flag.
            If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                _ActualDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _
                                                                                                  _AppOption, IsMonochrome)
            End If

            '<TrackCollection> ＜- 追加
            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                ' Track entries are converted with only the monochrome flag, and only when the
                ' source has a track collection.
                _ActualDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
            End If


        End If

        Return _ActualDeviceData

    End Function

#End Region


End Class
End Namespace
