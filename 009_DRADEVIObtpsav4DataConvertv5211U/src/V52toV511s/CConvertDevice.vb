' Builds new device and device-data objects from existing ones. Identity fields are copied
' directly, while the address book and authentication parts are handed to per-area converters.
' Devicetov5211 handles the device identity. DataDatatov5211 handles the stored data and reads an
' application option that it passes on to the authentication converters. Sub-collections that are
' Nothing in the source stay Nothing in the result.
Namespace V52toV511s
    Public Class CConvertDevice

        ''' <summary>【本体】</summary>
        Public Shared Function Devicetov5211(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV5211.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV5211.CDevice
            ' Only six identity properties are copied; every other property of the returned device
            ' keeps the value the new object starts with.
            Dim rtnDevice As New DRADEVIO.bt.psa.v4.DataObjectV5211.CDevice
            rtnDevice.FWVersion = _Device.FWVersion
            rtnDevice.HostAddress = _Device.HostAddress
            rtnDevice.MacAddress = _Device.MacAddress
            rtnDevice.ModelName = _Device.ModelName
            rtnDevice.SysName = _Device.SysName
            rtnDevice.SysObjectId = _Device.SysObjectId
            Return rtnDevice
        End Function

        ''' <summary>【本体】</summary>
        Public Shared Function DataDatatov5211(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.CDeviceData, _
                                               ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.CDeviceData
            Dim rtnDevicedata As New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.CDeviceData

            '//Address
            rtnDevicedata.Address = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.CAddress
            If _DeviceData.Address IsNot Nothing Then

                '　短縮先登録(アドレス帳情報)
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    rtnDevicedata.Address.AbbrCollection = UnityToUnity.V52toV511s.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                'グループ短縮情報
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    rtnDevicedata.Address.GroupAbbrCollection = UnityToUnity.V52toV511s.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                'プログラム登録情報一覧
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    rtnDevicedata.Address.ProgramKeyCollection = UnityToUnity.V52toV511s.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            '//Authentication
            If _DeviceData.Authentication IsNot Nothing Then
                ' Unlike Address, Authentication is created only when the source has one, so in
                ' the result it stays Nothing otherwise.
                rtnDevicedata.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.CAuthentication
                ' This option is handed to the AuthSetting converter as its track flag.
                Dim _IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect

                ' AuthSetting is converted without a null check and with Nothing as the
                ' destination, so the source Authentication must carry an AuthSetting.
                rtnDevicedata.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V52toV511s.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, _IsNeedTrack)
                'UserCollection 
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    ' The user converter receives the whole application option, not just the track
                    ' flag.
                    rtnDevicedata.Authentication.UserCollection = V52toV511s.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If

                '//TrackCollection
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    rtnDevicedata.Authentication.TrackCollection = UnityToUnity.V52toV511s.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If

            End If

            Return rtnDevicedata
        End Function

    End Class
End Namespace
