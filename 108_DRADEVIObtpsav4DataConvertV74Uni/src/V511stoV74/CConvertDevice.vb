' Builds V74 device objects from their V511s counterparts. DevicetoV74 copies the six identity
' fields of a device into a new object. DataDatatoV74 assembles the device data by handing each
' address and authentication collection to its own converter, converting only the parts that are
' present in the source. The application option and the monochrome flag are not used here
' directly; they are passed through to the user and track converters.
Option Explicit On

Namespace V511stoV74
    Public Class CConvertDevice

        Public Shared Function DevicetoV74(ByVal _Device As v4.DataObjectV511s.CDevice) As v4.DataObjectV74.CDevice
            ' Every call returns a new V74 object. Any field outside these six keeps the default
            ' of that type.
            Return New v4.DataObjectV74.CDevice With {.FWVersion = _Device.FWVersion, .HostAddress = _Device.HostAddress, .MacAddress = _Device.MacAddress, .ModelName = _Device.ModelName, .SysName = _Device.SysName, .SysObjectId = _Device.SysObjectId}

        End Function

        '----------------------------------------------------------
        'DATA
        '----------------------------------------------------------

        ''' <summary>
        ''' DeviceDataDataConvert
        ''' </summary>
        ''' <param name="_DeviceData">Source DeviceData</param>
        ''' <returns>Converted DeviceData</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV74(ByVal _DeviceData As v4.DataObjectV511s.Device.CDeviceData,
                                             ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption,
                                             ByVal IsMonochrome As Boolean) As v4.DataObjectV74.Device.CDeviceData

            Dim iSettingData7 As v4.DataObjectV74.Device.CDeviceData = New v4.DataObjectV74.Device.CDeviceData

            ' Address is created even when the source has none, so the result always carries an
            ' address object. Each of the three collections is converted only when its source
            ' collection is present; otherwise it keeps the value the new object starts with.
            iSettingData7.Address = New v4.DataObjectV74.Device.CAddress
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    iSettingData7.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    iSettingData7.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    iSettingData7.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' Unlike Address, Authentication is assigned only when the source has it.
            If _DeviceData.Authentication IsNot Nothing Then
                'AddNewAuthentication
                iSettingData7.Authentication = New v4.DataObjectV74.Device.CAuthentication With {.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)}

                ' Passing Nothing as the destination above makes CAuthSetting.ConvertItem create a
                ' new setting object. The user and track collections are then added to that fresh
                ' Authentication only when the source holds them.
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    iSettingData7.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
                End If
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    iSettingData7.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If
            Return iSettingData7
        End Function


    End Class

End Namespace
