' Converts a V422 device record and its device data into V74 objects. The imports bring the
' address and user-auth converter classes into scope. DataDatatoV74 delegates each address
' collection and each authentication part to those classes, passing the app option to the user
' conversion and the monochrome flag to the track conversion. DevicetoV74 is a separate, plain
' copy of the device identity fields.
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V422toV74.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V422toV74.UserAuth

Namespace V422toV74
Public Class CConvertDevice

    ''' <summary>
    ''' Copies six identity fields into a new V74 device. _Device must not be Nothing.
    ''' </summary>
    Public Shared Function DevicetoV74(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV422.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV74.CDevice
        Return New DataObjectV74.CDevice With {
            .FWVersion = _Device.FWVersion,
            .HostAddress = _Device.HostAddress,
            .MacAddress = _Device.MacAddress,
            .ModelName = _Device.ModelName,
            .SysName = _Device.SysName,
            .SysObjectId = _Device.SysObjectId
        }
    End Function
    Public Shared Function DataDatatoV74(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV422.Device.CDeviceData, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV74.Device.CDeviceData

        'DeviceSettingÇ»Ç«Ç∆ÇÕîzó ÇÃå`éÆàŸÇ»ÇÈÇΩÇﬂÅAï™ù£
        'V421Ç©ÇÁV422Ç≈ç~Ç«ÇµÇƒÇ¢ÇÈÅB
        Dim DeviceData_V74 As New DataObjectV74.Device.CDeviceData
        ' Address is created even when the source has none. Each of its collections is converted
        ' only when the matching source collection is non-null; otherwise it stays as the new
        ' CAddress holds it.
        DeviceData_V74.Address = New DataObjectV74.Device.CAddress
        If _DeviceData.Address IsNot Nothing Then
            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                DeviceData_V74.Address.AbbrCollection = CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If

            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                DeviceData_V74.Address.GroupAbbrCollection = CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If

            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                DeviceData_V74.Address.ProgramKeyCollection = CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If
        ' Unlike Address, Authentication is created only when the source has one; otherwise it
        ' stays as the new CDeviceData holds it.
        If _DeviceData.Authentication IsNot Nothing Then
            DeviceData_V74.Authentication = New DataObjectV74.Device.CAuthentication
            ' Passing Nothing as the destination makes ConvertItem create a new setting. The
            ' source AuthSetting must be non-null, since it is passed on as it is.
            DeviceData_V74.Authentication.AuthSetting = CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
            If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                DeviceData_V74.Authentication.UserCollection = CUser.CreateCollection(
                _DeviceData.Authentication.UserCollection,
                oAppOption) '0000321
            End If
            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                DeviceData_V74.Authentication.TrackCollection = CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection,
                                                                                        IsMonochrome) '0000321
            End If
        End If
        Return DeviceData_V74
    End Function
End Class
End Namespace
