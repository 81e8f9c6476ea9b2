' Builds the top-level V511s device objects from their V72 counterparts. Devicetov511s copies the
' identity fields of a device into a new object. DataDatatov511s assembles the device data by
' handing each address and authentication collection to its own converter class, and skips any
' part that is Nothing in the source. The application option decides how a user-selected tracking
' mode is mapped during the authentication conversion.
Namespace V72toV511s
    Public Class CConvertDevice
        '---------------------------------------------------------------------------
        '   機能：Device情報変換
        '   引数：_Device As DataObjectV72.CDevice
        '   戻値：CDevice
        '   備考：V511sに変更する方法
        '---------------------------------------------------------------------------
        Public Overloads Shared Function Devicetov511s(_Device As DataObjectV72.CDevice) As DataObjectV511s.CDevice
            ' A new object is always returned; the source device is only read.
            Dim c As New DataObjectV511s.CDevice
            c.FWVersion = _Device.FWVersion
            c.HostAddress = _Device.HostAddress
            c.MacAddress = _Device.MacAddress
            c.ModelName = _Device.ModelName
            c.SysName = _Device.SysName
            c.SysObjectId = _Device.SysObjectId
            Return c
        End Function

        '---------------------------------------------------------------------------
        '   機能：Data情報変換
        '   引数：_DeviceData As DataObjectV72.Device.CDeviceData
        '       ：_AppOption as Plugin.InterfaceDefine.AppOption.CAppOption
        '   戻値：CDeviceData
        '   備考：V511sに変更する方法
        '---------------------------------------------------------------------------
        Public Overloads Shared Function DataDatatov511s(_DeviceData As DataObjectV72.Device.CDeviceData, _
                                                         ByVal _AppOption As Global.DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                                         As DataObjectV511s.Device.CDeviceData
            Dim c As New DataObjectV511s.Device.CDeviceData

            'DeviceData.Address
            c.Address = New DataObjectV511s.Device.CAddress()
            ' The Address container is created even when the source has none, so the result always
            ' carries an Address; each of its collections is set only when the matching source
            ' collection exists.
            If _DeviceData.Address IsNot Nothing Then
                'DeviceData.Address.AbbrCollection
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    c.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                'DeviceData.Address.GroupAbbrCollection
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    c.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                'DeviceData.Address.ProgramKeyCollection
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    c.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            'DeviceData.Authentication
            If _DeviceData.Authentication IsNot Nothing Then
                ' Authentication is created only when the source has one, unlike Address above.
                c.Authentication = New DataObjectV511s.Device.CAuthentication
                'DeviceData.Authentication.AuthSetting
                Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
                ' Passing Nothing as the destination makes ConvertItem create a new AuthSetting
                ' and return it.
                c.Authentication.AuthSetting = DataConvertV72.UnityToUnity.V72toV511s.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)
                'DeviceData.Authentication.UserCollection
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    ' The user collection converter receives the whole application option, not
                    ' only the tracking flag.
                    c.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                'DeviceData.Authentication.TrackCollection
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    c.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If

            Return c
        End Function
    End Class

End Namespace
