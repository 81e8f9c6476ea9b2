' Builds V41 device objects from v5211 ones. DeviceToV41 copies six identity fields into a new
' device. DataDataToV41 assembles the device data by handing each address book collection and the
' authentication block to its own converter. Sub-objects that are present in the source are
' converted and absent ones are skipped, so those converters are never called with Nothing.
Namespace v5211toV41
    Public Class CConvertDevice

        Public Shared Function DeviceToV41(ByVal _Device As DataObjectV5211.CDevice) As DataObjectV41.CDevice
            Dim retDevice As New DataObjectV41.CDevice
            retDevice.FWVersion = _Device.FWVersion
            retDevice.HostAddress = _Device.HostAddress
            retDevice.MacAddress = _Device.MacAddress
            retDevice.ModelName = _Device.ModelName
            retDevice.SysName = _Device.SysName
            retDevice.SysObjectId = _Device.SysObjectId

            Return retDevice
        End Function

        'V3.0toV4.0とv40toV400を統合
        Public Shared Function DataDataToV41(ByVal _DeviceData As DataObjectV5211.Device.CDeviceData, _
                                             ByVal _AppOption As Global.DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV41.Device.CDeviceData

            Dim retDevice As New DataObjectV41.Device.CDeviceData

            'Addressの設定
            retDevice.Address = New DataObjectV41.Device.CAddress
            ' The V41 address object is created even when the source has no address, so the result
            ' always carries one. Each of the three collections is converted only if the source
            ' holds it.
            If _DeviceData.Address IsNot Nothing Then
                '短縮
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    retDevice.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                'グループ短縮
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    retDevice.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                '個別短縮
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    retDevice.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' Unlike Address, Authentication is assigned only when the source has it. In that case
            ' _AppOption must not be Nothing, because its flag is read below.
            If _DeviceData.Authentication IsNot Nothing Then
                ' The flag taken from _AppOption below is passed to CAuthSetting.ConvertItem.
                ' There a UserSelect track type becomes OnWithUserAuthentication when the flag is
                ' True and None when it is False. Passing Nothing as dest makes ConvertItem build
                ' a new setting.
                retDevice.Authentication = New DataObjectV41.Device.CAuthentication

                'ジョブログオプションがある場合は、ログの換算方法を選択可能にする
                Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect

                'UserSelectかNeedの場合はTrackの適用
                retDevice.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)

                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    ' The user converter receives the whole application options object, not just
                    ' the track flag.
                    retDevice.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If

                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    retDevice.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If

            Return retDevice

        End Function
       
    End Class
End Namespace
