' Builds V612 device objects from V515s ones: DevicetoV612 copies the device's identity fields,
' and DataDatatoV612 assembles address book and authentication data by handing each source
' collection to its own converter and storing the result.
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V515stoV612.Address

Namespace V515stoV612
    Public Class CConvertDevice


        ''' <summary>
        ''' V515sからV612への変換を行う
        ''' </summary>
        Public Shared Function DevicetoV612(_Device As DataObjectv515s.CDevice) As DataObjectV612.CDevice
            ' Only these six identity fields are copied; every other field keeps the value a new
            ' V612 CDevice starts with.
            Dim oDevice As DataObjectv612.CDevice = New DataObjectV612.CDevice
            oDevice.FWVersion = _Device.FWVersion
            oDevice.HostAddress = _Device.HostAddress
            oDevice.MacAddress = _Device.MacAddress
            oDevice.ModelName = _Device.ModelName
            oDevice.SysName = _Device.SysName
            oDevice.SysObjectId = _Device.SysObjectId
            Return oDevice
        End Function


        Public Shared Function DataDatatoV612(_DeviceData As DataObjectV515s.Device.CDeviceData, _
                                              oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                              IsMonochrome As Boolean) As dataobjectv612.Device.CDeviceData
            Dim oDevice As New DataObjectv612.Device.CDeviceData()
            ' Address is always created, even when the source has none; each collection below is
            ' converted only when the source holds it, otherwise it keeps the new CAddress's
            ' default.
            oDevice.Address = New DataObjectV612.Device.CAddress
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    oDevice.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V515stoV612.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    oDevice.Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V515stoV612.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    oDevice.Address.ProgramKeyCollection = CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If
            If _DeviceData.Authentication IsNot Nothing Then
                ' Authentication is created only when the source has one; AuthSetting is then
                ' converted unconditionally, so the source AuthSetting must not be Nothing, and
                ' passing Nothing as dest makes ConvertItem build a fresh object.
                oDevice.Authentication = New DataObjectV612.Device.CAuthentication
                oDevice.Authentication.AuthSetting = DataConvertV612.UnityToUnity.V515stoV612.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    ' The app option goes only to the user converter and the monochrome flag only
                    ' to the track converter.
                    oDevice.Authentication.UserCollection = DataConvertV612.UnityToUnity.V515stoV612.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
                End If
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    oDevice.Authentication.TrackCollection = DataConvertV612.UnityToUnity.V515stoV612.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If
            Return oDevice
        End Function

    End Class
End Namespace
