' Builds new V52 device objects from existing V52 ones. DeviceToV52 copies the identifying fields
' (firmware version, host address, MAC address, model, system name and object id) into a fresh
' device. DataDataToV52 builds fresh device data. It always creates an Address container and fills
' each of its three collections only when the source has that collection. It creates
' Authentication only when the source has one, converting the auth setting through
' UserAuth.CAuthSetting.ConvertItem and the user and track collections through their own
' converters. The application option decides how a "UserSelect" track type is resolved and is also
' passed to the user converter.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV521
Imports DRADEVIO.bt.psa.v4.DataConvertV521
Imports V52 = DRADEVIO.bt.psa.v4.DataObjectV521

Namespace V52toV322
Public Class CConvertDevice
    Public Shared Function DeviceToV52(ByVal _Device As V52.CDevice) As V52.CDevice
        Dim V52Device As New V52.CDevice

        V52Device.FWVersion = _Device.FWVersion
        V52Device.HostAddress = _Device.HostAddress
        V52Device.MacAddress = _Device.MacAddress
        V52Device.ModelName = _Device.ModelName
        V52Device.SysName = _Device.SysName
        V52Device.SysObjectId = _Device.SysObjectId

        Return V52Device
    End Function
    Public Shared Function DataDataToV52(ByVal _DeviceData As V52.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As V52.Device.CDeviceData
        Dim V52DeviceData As New DRADEVIO.bt.psa.v4.DataObjectV521.Device.CDeviceData
        '宛先情報(1行毎)
        V52DeviceData.Address = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.CAddress
        ' The Address object is made even when the source has no address, so the result's Address
        ' is never Nothing; a collection that is Nothing in the source stays unset.
        If (_DeviceData.Address IsNot Nothing) Then
            If (_DeviceData.Address.AbbrCollection IsNot Nothing) Then
                V52DeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If (_DeviceData.Address.GroupAbbrCollection IsNot Nothing) Then
                V52DeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If (_DeviceData.Address.ProgramKeyCollection IsNot Nothing) Then
                V52DeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        '認証情報
        If (_DeviceData.Authentication IsNot Nothing) Then
            V52DeviceData.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.CAuthentication
            ' This option reaches ConvertItem as IsNeedTrack. There, a "UserSelect" track type
            ' becomes "OnWithUserAuthentication" when it is True and "None" when it is False.
            Dim isNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
            ' Passing Nothing as dest makes ConvertItem create a new setting object rather than
            ' fill an existing one.
            V52DeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, isNeedTrack)
            If (_DeviceData.Authentication.UserCollection IsNot Nothing) Then
                V52DeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If
            If (_DeviceData.Authentication.TrackCollection IsNot Nothing) Then
                V52DeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
            End If
        End If

        Return V52DeviceData
    End Function

End Class
End Namespace
