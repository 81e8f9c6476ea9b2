' Converts device identity data and device settings data from the V74 object model to the V613
' one. DevicetoV613 copies the identifying fields of a device. DataDatatoV613 builds the settings
' object and hands each part (address book collections, auth settings, users, tracks) to the
' per-area converters in the Address and UserAuth namespaces. Application options and the
' monochrome flag are passed through to those converters, which decide how option-dependent values
' are mapped.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V74toV613
    Public Class CConvertDevice
        ''' <summary>
        ''' V7.4→V6.13コンバート処理(Device,CDevice)
        ''' </summary>
        Public Overloads Shared Function DevicetoV613(ByVal _Device As DataObjectV74.CDevice) As DataObjectV613.CDevice

            ' Only these six identifying fields are carried over; everything else on the new V613
            ' device is left as the new object sets it.
            Dim oDevice As New DataObjectV613.CDevice With _
               {.FWVersion = _Device.FWVersion, _
               .HostAddress = _Device.HostAddress, _
               .MacAddress = _Device.MacAddress, _
               .ModelName = _Device.ModelName, _
               .SysName = _Device.SysName, _
               .SysObjectId = _Device.SysObjectId}
            Return oDevice

        End Function

        ''' <summary>
        ''' V7.4→V6.13コンバート処理(DeviceData,CDeviceData)
        ''' </summary>
        Public Overloads Shared Function DataDatatoV613(ByVal _DeviceData As DataObjectV74.Device.CDeviceData, ByVal _AppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV613.Device.CDeviceData

            Dim oDeviceVersionDeviceData As New DataObjectV613.Device.CDeviceData

            'アドレス帳
            oDeviceVersionDeviceData.Address = New DataObjectV613.Device.CAddress
            ' The Address object is created even when the source has none, so callers get a
            ' non-Nothing Address; each of its collections is replaced only when the source
            ' collection exists.
            If (_DeviceData.Address IsNot Nothing) Then
                If (_DeviceData.Address.AbbrCollection IsNot Nothing) Then
                    oDeviceVersionDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If (_DeviceData.Address.GroupAbbrCollection IsNot Nothing) Then
                    oDeviceVersionDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If (_DeviceData.Address.ProgramKeyCollection IsNot Nothing) Then
                    oDeviceVersionDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            '認証
            If (_DeviceData.Authentication IsNot Nothing) Then
                ' Authentication is created only when the source has one; otherwise it stays as
                ' the new CDeviceData leaves it.
                oDeviceVersionDeviceData.Authentication = New DataObjectV613.Device.CAuthentication


                Dim needtrack As Boolean
                ' This option is forwarded to the auth-setting converter, where it decides what a
                ' UserSelect track type becomes. Passing Nothing as dest makes the converter
                ' create a new object, and the source AuthSetting is passed without a Nothing
                ' check.
                needtrack = _AppOption.BulkFunctionConvertUserSelect
                oDeviceVersionDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, needtrack)


                If (_DeviceData.Authentication.UserCollection IsNot Nothing) Then
                    oDeviceVersionDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                If (_DeviceData.Authentication.TrackCollection IsNot Nothing) Then
                    oDeviceVersionDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
                End If
            End If

            Return oDeviceVersionDeviceData
        End Function

    End Class
End Namespace
