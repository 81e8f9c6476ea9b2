' Builds V66 device objects from incoming device data. DevicetoV66 copies a device's identifying
' fields. DataDatatoV66 assembles the address-book and authentication sections by passing each
' non-null source part to its per-area converter.
Namespace V60toV66

    Public Class CConvertDevice


        ''' <summary>
        ''' Takes a V66 CDevice and returns a new instance holding only the six identity fields
        ''' copied below. Every other member keeps the constructor's default.
        ''' </summary>
        Public Shared Function DevicetoV66(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV66.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV66.CDevice
            Dim Dev As DRADEVIO.bt.psa.v4.DataObjectV66.CDevice
            Dev = New DRADEVIO.bt.psa.v4.DataObjectV66.CDevice

            Dev.FWVersion = _Device.FWVersion
            Dev.HostAddress = _Device.HostAddress
            Dev.MacAddress = _Device.MacAddress
            Dev.ModelName = _Device.ModelName
            Dev.SysName = _Device.SysName
            Dev.SysObjectId = _Device.SysObjectId
            Return Dev
        End Function


        Public Shared Function DataDatatoV66(ByVal _DeviceData As DataObjectV60.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV66.Device.CDeviceData
            Dim Data As DataObjectV66.Device.CDeviceData
            Data = New DataObjectV66.Device.CDeviceData

            ' Address is always created, even when the source has none. Its collections stay at
            ' their defaults unless the matching source collection is non-null.
            Data.Address = New DataObjectV66.Device.CAddress
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then Data.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then Data.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then Data.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If

            '↓修正箇所 IntegrationBackUpFunction 2010/07/01
            If _DeviceData.Authentication IsNot Nothing Then
                Data.Authentication = New DataObjectV66.Device.CAuthentication
                ' The user's bulk-conversion choice becomes the IsNeedTrack argument, which
                ' decides how a UserSelect track type is resolved in CAuthSetting.ConvertItem.
                Dim _BulkFunctionCon As Boolean = _AppOption.BulkFunctionConvertUserSelect
                ' Passing Nothing as the target makes ConvertItem build a new setting. The source
                ' AuthSetting must be present whenever Authentication is.
                Data.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, _BulkFunctionCon)
                ' Users also receive the app options and the monochrome flag, while tracks below
                ' receive only the monochrome flag.
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then Data.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then Data.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
            End If
            '↑修正箇所 IntegrationBackUpFunction 2010/07/01
            Return Data
        End Function

    End Class



End Namespace
