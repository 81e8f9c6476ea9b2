' Converts device identity and device data from the V421 object model to the V34 model.
' DeviceToV34 copies six identification fields into a new device object. DataDataToV34 always
' creates an Address container and fills its three collections only when the source has them,
' using the Address converters. It creates Authentication only when the source has one, delegating
' to UserAuth.CAuthSetting, CUser and CTrack.
Namespace V421toV34
Public Class CConvertDevice


    ''' <summary>
    ''' The result is always a new object; the source device must not be Nothing, and no other
    ''' fields are carried over.
    ''' </summary>
    Public Shared Function DeviceToV34(ByVal _Device As DataObjectV421.CDevice) As DataObjectV34.CDevice

        Dim ConvDevice As New DataObjectV34.CDevice

        ConvDevice.FWVersion = _Device.FWVersion
        ConvDevice.HostAddress = _Device.HostAddress
        ConvDevice.MacAddress = _Device.MacAddress
        ConvDevice.ModelName = _Device.ModelName
        ConvDevice.SysName = _Device.SysName
        ConvDevice.SysObjectId = _Device.SysObjectId

        Return ConvDevice

    End Function

    Public Shared Function DataDataToV34(ByVal _DeviceData As DataObjectV421.Device.CDeviceData) As DataObjectV34.Device.CDeviceData

        Dim ConvData As New DataObjectV34.Device.CDeviceData

        ' Set address data.
        ConvData.Address = New DataObjectV34.Device.CAddress

        ' Address exists in the result even when the source has none; its collections then stay as
        ' the V34 constructor leaves them.
        If (_DeviceData.Address IsNot Nothing) Then

            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                ConvData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If

            If (_DeviceData.Address.GroupAbbrCollection IsNot Nothing) Then
                ConvData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If

            If (_DeviceData.Address.ProgramKeyCollection IsNot Nothing) Then
                ConvData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        ' Set authentication data.
        If (_DeviceData.Authentication IsNot Nothing) Then
            ' Without source authentication data, the result's Authentication is left as
            ' CDeviceData's default.
            ConvData.Authentication = New DataObjectV34.Device.CAuthentication
            ' Passing Nothing as dest makes ConvertItem allocate a fresh setting; the source
            ' AuthSetting itself is not checked for Nothing.
            ConvData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

            If (_DeviceData.Authentication.UserCollection IsNot Nothing) Then
                ConvData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection)
            End If

            If (_DeviceData.Authentication.TrackCollection IsNot Nothing) Then
                ConvData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
            End If
        End If

        Return ConvData

    End Function


End Class
End Namespace
