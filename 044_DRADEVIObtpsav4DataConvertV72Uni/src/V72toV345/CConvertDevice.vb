' Converts V72 device objects into their V345 counterparts. DeviceToV345 copies a device's
' identifying fields. DataDataToV345 builds a new V345 device data object from the address book
' and authentication parts, handing each sub-collection to the converter classes in the Address
' and UserAuth namespaces. The application option passed in decides how a user-selected tracking
' type is resolved during the authentication conversion.
Imports DRADEVIO.bt.psa.v4.DataObjectV72
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV345

Namespace V72toV345


    ''' <summary>
    ''' Device の DataConvert
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice

        ''' <summary>
        ''' Device変換V72→V345
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV345(ByVal _Device As DataObjectV72.CDevice) As DataObjectV345.CDevice
            ' A new V345 device is always returned, with only these six identity and version
            ' fields carried over from the source.
            Dim _DestSub As New DataObjectV345.CDevice

            _DestSub.FWVersion = _Device.FWVersion
            _DestSub.HostAddress = _Device.HostAddress
            _DestSub.MacAddress = _Device.MacAddress
            _DestSub.ModelName = _Device.ModelName
            _DestSub.SysName = _Device.SysName
            _DestSub.SysObjectId = _Device.SysObjectId

            Return _DestSub
        End Function

        ''' <summary>
        ''' DeviceData変換V72→V345
        ''' </summary>
        ''' <param name="_DeviceData">変換元</param>
        ''' <param name="_AppOption">アプリケーションオプション</param>
        ''' <returns>変換後DeviceData</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV345(ByVal _DeviceData As DataObjectV72.Device.CDeviceData, ByVal _AppOption As CAppOption) As DataObjectV345.Device.CDeviceData
            Dim _DestSub As New DataObjectV345.Device.CDeviceData

            '----
            '-- Address設定コピー
            '----
            _DestSub.Address = New DataObjectV345.Device.CAddress
            ' The V345 Address object exists even when the source has none. Each collection is
            ' converted only when the source has it, so absent ones stay as the new CAddress
            ' leaves them.
            If (_DeviceData.Address IsNot Nothing) Then
                'ここでクラスの呼び出し
                'V345のDataObjectを指定、デバイスにデータがあればデータ取得

                If (_DeviceData.Address.AbbrCollection IsNot Nothing) Then
                    _DestSub.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If


                If (_DeviceData.Address.GroupAbbrCollection IsNot Nothing) Then
                    _DestSub.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                If (_DeviceData.Address.ProgramKeyCollection IsNot Nothing) Then
                    _DestSub.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            '----
            '-- Authentication 設定コピー
            '----
            If (_DeviceData.Authentication IsNot Nothing) Then

                ' Authentication is created only when the source has it; otherwise the result
                ' keeps whatever a new CDeviceData holds there.
                _DestSub.Authentication = New DataObjectV345.Device.CAuthentication()

                ' This flag becomes IsNeedTrack in CAuthSetting.ConvertItem: a V72 track type of
                ' "UserSelect" becomes "OnWithUserAuthentication" when it is True and "None" when
                ' it is False. Passing Nothing as dest makes ConvertItem create a fresh
                ' AuthSetting.
                Dim _IsTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
                _DestSub.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, _IsTrack)

                ' Unlike the other converters here, the user collection converter also receives
                ' the whole application option.
                If (_DeviceData.Authentication.UserCollection IsNot Nothing) Then
                    'ここでクラスの呼び出し
                    'V345のDataObjectを指定、デバイスにデータがあればデータ取得
                    _DestSub.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If

                If (_DeviceData.Authentication.TrackCollection IsNot Nothing) Then
                    _DestSub.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If

            End If

            Return _DestSub
        End Function

    End Class

End Namespace
