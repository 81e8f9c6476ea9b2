' Turns a V4.22 device and its device data into the V6.0 types, passing each section to the
' converter classes of the V422toV60 namespace. DevicetoV60 copies only the identifying fields.
' DataDatatoV60 always builds an address object, but fills only the address sub-collections that
' the source holds. Authentication is created only when the source has it; inside it, AuthSetting
' is always converted, while the user and track collections are converted only when present.
' oAppOption goes only to the user conversion and IsMonochrome only to the track conversion.
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V422toV60
Public Class CConvertDevice

    '----
    '  Deviceコンバート
    '----
    Public Shared Function DevicetoV60(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV422.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV60.CDevice
        ' A new V6.0 device is built on every call; just these six identity fields are taken from
        ' _Device.
        Dim cvstDevice As New DRADEVIO.bt.psa.v4.DataObjectV60.CDevice

        cvstDevice.FWVersion = _Device.FWVersion
        cvstDevice.HostAddress = _Device.HostAddress
        cvstDevice.MacAddress = _Device.MacAddress
        cvstDevice.ModelName = _Device.ModelName
        cvstDevice.SysName = _Device.SysName
        cvstDevice.SysObjectId = _Device.SysObjectId

        Return cvstDevice
    End Function

    '----
    '  DeviceDataコンバート
    '----
    Public Shared Function DataDatatoV60(ByVal _DeviceData As CDeviceData, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV60.Device.CDeviceData
        Dim CvtDeviceData As New DataObjectV60.Device.CDeviceData()

        '----------------------
        ' Address convert
        '----------------------
        CvtDeviceData.Address = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.CAddress()
        If _DeviceData.Address IsNot Nothing Then
            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                CvtDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                CvtDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                CvtDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        '----------------------
        ' Authentication convert
        '----------------------
        If _DeviceData.Authentication IsNot Nothing Then
            CvtDeviceData.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.CAuthentication()

            '----------------------
            '  AuthSetting convert
            '----------------------
            CvtDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

            '------------------------------
            '  User & Auth Limit convert
            '------------------------------
            If (_DeviceData.Authentication.UserCollection IsNot Nothing) Then
                CvtDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
            End If
            If (_DeviceData.Authentication.TrackCollection IsNot Nothing) Then
                CvtDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
            End If

        End If

        Return CvtDeviceData

    End Function

End Class
End Namespace
