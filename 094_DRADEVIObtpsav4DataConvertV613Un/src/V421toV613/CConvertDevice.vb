' Builds V613 device objects from V421 ones. DevicetoV613 copies the device identity fields, while
' DataDatatoV613 assembles the address and user authentication data by handing each sub-part to
' its own converter in the Address and UserAuth namespaces. Both methods return newly created V613
' objects.
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption


Namespace V421toV613
Public Class CConvertDevice

    Public Shared Function DevicetoV613(ByVal _Device As DataObjectV421.CDevice) As DataObjectV613.CDevice

        ' Only these six identity fields are carried over; any other members of the V613 device
        ' keep their defaults.
        Dim objDevice As New DataObjectV613.CDevice

        With objDevice
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId
        End With

        Return objDevice

    End Function

    Public Shared Function DataDatatoV613(ByVal _DeviceData As DataObjectV421.Device.CDeviceData _
                                                   , ByVal oAppOption As CAppOption _
                                                   , ByVal IsMonochrome As Boolean) As DataObjectV613.Device.CDeviceData

        Dim objDataData As New DataObjectV613.Device.CDeviceData

        ' Address is always created, even when the source has none, so the result never has a
        ' Nothing Address; each sub-collection that is Nothing in the source stays at whatever a
        ' new CAddress holds.
        objDataData.Address = New DataObjectV613.Device.CAddress()
        If _DeviceData.Address IsNot Nothing Then
            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                objDataData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                objDataData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If (_DeviceData.Address.ProgramKeyCollection IsNot Nothing) Then
                objDataData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If


        ' Authentication, by contrast, is created only when the source has it and otherwise stays
        ' as the new CDeviceData leaves it.
        If _DeviceData.Authentication IsNot Nothing Then
            objDataData.Authentication = New DataObjectV613.Device.CAuthentication()
            ' Passing Nothing makes ConvertItem create a fresh V613 CAuthSetting; the source
            ' AuthSetting is not checked here, and ConvertItem reads its members directly, so it
            ' must be present whenever Authentication is.
            objDataData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

            If (_DeviceData.Authentication.UserCollection IsNot Nothing) Then
                ' oAppOption and IsMonochrome are only passed through, to the user and track
                ' converters respectively.
                objDataData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
            End If

            If (_DeviceData.Authentication.TrackCollection IsNot Nothing) Then
                objDataData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
            End If

        End If

        Return objDataData


    End Function

End Class
End Namespace
