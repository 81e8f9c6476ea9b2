' Builds V51 device objects from V422 ones. DeviceTov51 copies the device's identifying fields.
' DataDataTov51 converts the address book and the authentication data by handing each part that is
' present to the matching converter in the Address and UserAuth namespaces.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV51
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device

Namespace V422tov51
Public Class CConvertDevice

    Public Shared Function DeviceTov51(ByVal _Device As DataObjectV422.CDevice) As DataObjectV51.CDevice

        ' Only these six fields are carried over, and everything else on the new V51 device keeps
        ' its constructor defaults.
        Dim oDeviceV51 As New DataObjectV51.CDevice

        oDeviceV51.FWVersion = _Device.FWVersion
        oDeviceV51.HostAddress = _Device.HostAddress
        oDeviceV51.MacAddress = _Device.MacAddress
        oDeviceV51.ModelName = _Device.ModelName
        oDeviceV51.SysName = _Device.SysName
        oDeviceV51.SysObjectId = _Device.SysObjectId

        Return oDeviceV51

    End Function

    Public Shared Function DataDataTov51(ByVal _DeviceData As DataObjectV422.Device.CDeviceData, _
                                           ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV51.Device.CDeviceData

        Dim oDeviceDataV51 As New DataObjectV51.Device.CDeviceData
        ' Address is always set, so the result has an Address object even when the source has
        ' none. Its collections keep their defaults for any source collection that is Nothing.
        oDeviceDataV51.Address = New DataObjectV51.Device.CAddress

        If Not _DeviceData.Address Is Nothing Then
            If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                oDeviceDataV51.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If

            If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                oDeviceDataV51.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If

            If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                oDeviceDataV51.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If


        ' Authentication is created only when the source has one; otherwise it stays as the new
        ' CDeviceData left it.
        If Not _DeviceData.Authentication Is Nothing Then

            oDeviceDataV51.Authentication = New DataObjectV51.Device.CAuthentication()
            With oDeviceDataV51.Authentication
                ' Passing Nothing makes CAuthSetting.ConvertItem create a new V51 setting, which
                ' it returns.
                .AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
            End With


            If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                ' User conversion is the only step here that also receives the application
                ' options.
                oDeviceDataV51.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
            End If


            If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                oDeviceDataV51.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
            End If
        End If

        Return oDeviceDataV51

    End Function

End Class
End Namespace
