' Builds V53 device objects from V51 ones. DevicetoV53 copies the six identity fields of a device.
' DataDatatoV53 assembles device data by passing each address and authentication collection to its
' own converter, and it passes the application options and the monochrome flag on to the user and
' track converters.
Imports V51 = DRADEVIO.bt.psa.v4.DataObjectV51
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Namespace V51toV53
    Public Class CConvertDevice
        Public Shared Function DevicetoV53(ByVal _Device As V51.CDevice) As V53.CDevice
            ' The function name serves as the result variable, so the new device is returned when
            ' the function ends.
            DevicetoV53 = New V53.CDevice
            With DevicetoV53
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
        End Function

        Public Shared Function DataDatatoV53(ByVal _DeviceData As V51.Device.CDeviceData, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As V53.Device.CDeviceData
            Dim obj As New V53.Device.CDeviceData

            ' Address is created even when the source has none, so the result always carries an
            ' address object. Each collection is converted only when its source is present;
            ' otherwise it stays as the new CAddress left it.
            obj.Address = New V53.Device.CAddress
            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    obj.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    obj.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    obj.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' Unlike Address, Authentication is created only when the source has it. AuthSetting
            ' is converted with dest set to Nothing, so ConvertItem builds a fresh instance. The
            ' track converter receives the monochrome flag but not the app options.
            If Not _DeviceData.Authentication Is Nothing Then
                obj.Authentication = New V53.Device.CAuthentication
                obj.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    obj.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption, IsMonochrome)
                End If
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    obj.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If

            Return obj
        End Function
    End Class
End Namespace
