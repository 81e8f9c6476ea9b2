' Converts a V421 device's identity and stored data into V612 objects. DevicetoV612 copies the
' identifying fields onto a new device. DataDatatoV612 builds a new device data object and
' delegates the address book collections to the Address converters and the authentication parts to
' the UserAuth converters. Most source parts are converted only when they are not Nothing, and
' missing parts leave the new object's defaults in place. The application option is passed only to
' user conversion, and the monochrome flag only to track conversion.
Imports DRADEVIO.bt.psa.v4.DataObjectV421
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter

Namespace V421toV612
    Public Class CConvertDevice
        ''' <summary>
        ''' Convert DataObjectV421.Device to DataObjectV612 Device
        ''' </summary>
        ''' <param name="_Device">DataObjectV421.Device</param>
        ''' <returns>DataObjectV612.Device</returns>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV612(ByVal _Device As DataObjectV421.CDevice) As DataObjectV612.CDevice
            ' Only these six identity fields are copied. Every other member of the new device
            ' keeps whatever value its constructor sets.
            Dim oDevice As New DataObjectV612.CDevice

            oDevice.FWVersion = _Device.FWVersion
            oDevice.HostAddress = _Device.HostAddress
            oDevice.MacAddress = _Device.MacAddress
            oDevice.ModelName = _Device.ModelName
            oDevice.SysName = _Device.SysName
            oDevice.SysObjectId = _Device.SysObjectId

            Return oDevice
        End Function

        ''' <summary>
        ''' Convert _DeviceData (DataObjectV421.Device.CDeviceData) to Devicedata (DataObjectV612.Device.CDeviceData)
        ''' </summary>
        ''' <param name="_DeviceData">DataObjectV421.Device.CDeviceData</param>
        ''' <returns>DataObjectV612.Device.CDeviceData</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV612(ByVal _DeviceData As DataObjectV421.Device.CDeviceData, ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV612.Device.CDeviceData
            Dim oDeviceData As New DataObjectV612.Device.CDeviceData

            ' Address is always created, even when the source has none, so the result always
            ' carries an Address. Each of its three collections is filled only if the matching
            ' source collection exists.
            oDeviceData.Address = New DataObjectV612.Device.CAddress()
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    oDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    oDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    oDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' Authentication is created only when the source has one; otherwise it is left as the
            ' new CDeviceData sets it.
            If _DeviceData.Authentication IsNot Nothing Then

                oDeviceData.Authentication = New DataObjectV612.Device.CAuthentication()


                ' Passing Nothing as the destination makes CAuthSetting.ConvertItem build a new
                ' setting. The source AuthSetting is read directly without a check, so it must be
                ' present whenever Authentication is.
                oDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    oDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
                End If

                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    oDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If

            Return oDeviceData
        End Function

    End Class
End Namespace
