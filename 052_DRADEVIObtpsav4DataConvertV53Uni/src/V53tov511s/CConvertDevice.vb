' Converts a V5.3 device and its data into V5.1S objects by handing each part to the converters in
' the V53tov511s namespaces. Devicetov511s copies only the identifying properties: firmware
' version, host and MAC address, model and system names. DataDatatov511s always creates an Address
' section and fills each collection only when the source has it. It creates Authentication only
' when the source has one, passing the application option on to the user and auth-setting
' converters.
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV511s

Namespace V53tov511s
Public Class CConvertDevice
#Region "Function"
    Public Shared Function Devicetov511s(ByVal _Device As DataObjectV53.CDevice) As DataObjectV511s.CDevice
        Dim _Devicev511s As New DataObjectV511s.CDevice With {.FWVersion = _Device.FWVersion, _
                                                       .HostAddress = _Device.HostAddress, _
                                                       .MacAddress = _Device.MacAddress, _
                                                       .ModelName = _Device.ModelName, _
                                                       .SysName = _Device.SysName, _
                                                       .SysObjectId = _Device.SysObjectId}
        Return _Devicev511s

    End Function

    Public Shared Function DataDatatov511s(ByVal _DeviceData As DataObjectV53.Device.CDeviceData, _
                                           ByVal _AppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV511s.Device.CDeviceData

        Dim ret As New DataObjectV511s.Device.CDeviceData

        ' Address is created even when the source has no address data, so the result always has an
        ' Address object; a missing source collection leaves that target collection as the new
        ' CAddress provides it.
        ret.Address = New DataObjectV511s.Device.CAddress
        If (_DeviceData.Address IsNot Nothing) Then
            ' Abbreviated addresses go through CreateCollection, which drops entries with an Ftp
            ' or None send mode, rather than through the unfiltered CAbbr.Convert.
            If (_DeviceData.Address.AbbrCollection IsNot Nothing) Then ret.Address.AbbrCollection = DataConvertV53.UnityToUnity.V53tov511s.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            If (_DeviceData.Address.GroupAbbrCollection IsNot Nothing) Then ret.Address.GroupAbbrCollection = DataConvertV53.UnityToUnity.V53tov511s.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            If (_DeviceData.Address.ProgramKeyCollection IsNot Nothing) Then ret.Address.ProgramKeyCollection = DataConvertV53.UnityToUnity.V53tov511s.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
        End If

        '******************Device.Authentication******************
        If (_DeviceData.Authentication IsNot Nothing) Then
            ret.Authentication = New DataObjectV511s.Device.CAuthentication()
            ' The user's bulk function-convert selection is handed to the auth-setting converter
            ' as its third argument; AuthSetting is converted whenever Authentication exists,
            ' without a null check of its own.
            Dim bIsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
            ret.Authentication.AuthSetting = DataConvertV53.UnityToUnity.V53tov511s.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, bIsNeedTrack)
            If (_DeviceData.Authentication.UserCollection IsNot Nothing) Then ret.Authentication.UserCollection = DataConvertV53.UnityToUnity.V53tov511s.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            If (_DeviceData.Authentication.TrackCollection IsNot Nothing) Then ret.Authentication.TrackCollection = DataConvertV53.UnityToUnity.V53tov511s.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
        End If

        Return ret
    End Function
#End Region
End Class
End Namespace
