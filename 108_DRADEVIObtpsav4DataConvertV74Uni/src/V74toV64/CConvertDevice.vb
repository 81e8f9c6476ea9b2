' Builds V64 device objects from V74 ones through two independent shared functions. DevicetoV64
' copies the device identification fields into a new object. DataDatatoV64 assembles device data
' by passing the address and authentication parts to per-type converters. The application options
' and the monochrome flag decide how the user-select tracking, users and tracks are converted.
Imports DRADEVIO.bt.psa.v4.DataObjectV64
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device

Namespace V74toV64
    '***************************************************
    '* 変換クラス
    '*    UnityComponent 用
    '***************************************************
    Public Class CConvertDevice

#Region "デバイスデータ"
        ''' <summary>
        ''' Returns a new object on every call; _Device must not be Nothing.
        ''' </summary>
        Public Shared Function DevicetoV64(_Device As DataObjectV74.CDevice) As DataObjectV64.CDevice
            Dim devTemp As New DataObjectV64.CDevice
            With devTemp
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
            Return devTemp
        End Function

        Public Shared Function DataDatatoV64(_DeviceData As DataObjectV74.Device.CDeviceData, _
                                             _AppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                             IsMonochrome As Boolean) As DataObjectV64.Device.CDeviceData
            Dim cdd As New DataObjectV64.Device.CDeviceData
            'deviceインプット（公用部）
            cdd.Address = New CAddress
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then cdd.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then cdd.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then cdd.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If

            '認証データ
            If _DeviceData.Authentication IsNot Nothing Then
                ' Authentication is created only when the source has it; otherwise the result
                ' keeps whatever a new CDeviceData holds. The source AuthSetting is passed on
                ' without a null check.
                cdd.Authentication = New CAuthentication
                ' This option becomes IsNeedTrack in ConvertItem, which turns a "UserSelect" track
                ' type into "OnWithUserAuthentication" when True and "None" when False. Passing
                ' Nothing as dest makes ConvertItem create the setting.
                Dim bIsUserSelect As Boolean = _AppOption.BulkFunctionConvertUserSelect
                cdd.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, bIsUserSelect)

                If _DeviceData.Authentication.UserCollection IsNot Nothing Then cdd.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                ' IsMonochrome is used only for the track conversion.
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then cdd.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
            End If
            Return cdd
        End Function

#End Region

    End Class
End Namespace
