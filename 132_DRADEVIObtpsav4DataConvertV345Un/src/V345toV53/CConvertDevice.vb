' Builds V53 device objects from V345 ones. DevicetoV53 copies the identifying fields of a device.
' DataDatatoV53 converts the device's address book and authentication data by handing each
' collection to its own converter in the Address and UserAuth namespaces. Sections or collections
' that are Nothing in the source are skipped instead of converted.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports DRADEVIO.bt.psa.v2.Plugin

Namespace V345toV53
Public Class CConvertDevice

    Public Shared Function DevicetoV53(ByVal _Device As DataObjectV345.CDevice) As DataObjectV53.CDevice
        Dim _DevicetoV53 As New DataObjectV53.CDevice
        With _DevicetoV53
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId
        End With
        Return _DevicetoV53
    End Function

    Public Shared Function DataDatatoV53(ByVal _DeviceData As DataObjectV345.Device.CDeviceData, ByVal _AppOption As InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV53.Device.CDeviceData
        Dim _DeviceDatatoV53 As New DataObjectV53.Device.CDeviceData
        ' Address is created even when the source has no address data, so the result always
        ' carries an address object, possibly with no collections set.
        _DeviceDatatoV53.Address = New DataObjectV53.Device.CAddress()
        If Not _DeviceData.Address Is Nothing Then

            If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                _DeviceDatatoV53.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If

            If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                'V53となる場合、Collectionの変換が必要
                _DeviceDatatoV53.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If

            'ProgramKey
            If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                _DeviceDatatoV53.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        ' Authentication is assigned only when the source has it; once inside, AuthSetting is
        ' converted unconditionally, so a source Authentication must carry a non-null AuthSetting.
        If Not _DeviceData.Authentication Is Nothing Then
            _DeviceDatatoV53.Authentication = New DataObjectV53.Device.CAuthentication
            ' Passing Nothing makes ConvertItem create a fresh setting object.
            _DeviceDatatoV53.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

            If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                ' User conversion receives the application options and track conversion receives
                ' the monochrome flag; neither argument is used anywhere else in this method.
                _DeviceDatatoV53.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If

            If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                _DeviceDatatoV53.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
            End If

        End If

        Return _DeviceDatatoV53

    End Function
End Class
End Namespace
