' Turns a V42 device record and its device data into their V71 counterparts by building new V71
' objects and copying or converting each part. DevicetoV71 copies only identity fields.
' DataDatatoV71 hands the address book and authentication sections to the per-section converters,
' passing the application option to the user conversion and the monochrome flag to the track
' conversion.
Namespace V42toV71
Public Class CConvertDevice

    Public Shared Function DevicetoV71(ByVal _Device As DataObjectV42.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV71.CDevice
        ' Only these six identity fields are carried over; everything else on the V71 device keeps
        ' the defaults of a new object.
        Dim newDevice As DataObjectV71.CDevice = New DataObjectV71.CDevice()
        'Device
        newDevice.FWVersion = _Device.FWVersion
        newDevice.HostAddress = _Device.HostAddress
        newDevice.MacAddress = _Device.MacAddress
        newDevice.ModelName = _Device.ModelName
        newDevice.SysName = _Device.SysName
        newDevice.SysObjectId = _Device.SysObjectId
        Return newDevice
    End Function


    Public Shared Function DataDatatoV71(ByVal _DeviceData As DataObjectV42.Device.CDeviceData, _
                                         ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                         ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV71.Device.CDeviceData

        Dim newDeviceData As DataObjectV71.Device.CDeviceData = New DataObjectV71.Device.CDeviceData
        'Address Book
        newDeviceData.Address = New DataObjectV71.Device.CAddress
        If Not _DeviceData.Address Is Nothing AndAlso Not _DeviceData.Address.AbbrCollection Is Nothing Then
            newDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
        End If

        If Not _DeviceData.Address Is Nothing AndAlso Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
            newDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
        End If

        If Not _DeviceData.Address Is Nothing AndAlso Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
            newDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
        End If

        ' Unlike the address book, the V71 authentication section is created only when the source
        ' has one, so it stays Nothing otherwise.
        If Not IsNothing(_DeviceData.Authentication) Then
            newDeviceData.Authentication = New DataObjectV71.Device.CAuthentication
            ' Passing Nothing as the destination makes ConvertItem create a fresh CAuthSetting.
            ' ConvertItem reads the source AuthSetting's members directly, so an authentication
            ' section is expected to carry one.
            newDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

            If Not _DeviceData.Authentication Is Nothing AndAlso Not _DeviceData.Authentication.UserCollection Is Nothing Then
                newDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
            End If

            If Not _DeviceData.Authentication Is Nothing AndAlso Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                newDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
            End If
        End If
        Return newDeviceData
    End Function

End Class
End Namespace
