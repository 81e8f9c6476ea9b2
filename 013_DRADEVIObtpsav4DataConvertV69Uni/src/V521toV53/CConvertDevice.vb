' Builds V53 device objects from V521 ones. DeviceToV53 copies only the six identity fields of the
' device. DataDataToV53 builds a fresh V53 device-data object and hands each present sub-part to
' its own converter in the V521toV53 namespace. It passes the application options and the
' monochrome flag on to the user and track converters.
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V521toV53


    Public Class CConvertDevice
        Public Shared Function DeviceToV53(ByVal _Device As DataObjectV521.CDevice) As DataObjectV53.CDevice
            Dim retDevice As DataObjectV53.CDevice

            ' Always a new object; the V521 device is only read, and any V53 field not listed
            ' below keeps the constructor's default.
            retDevice = New DataObjectV53.CDevice

            retDevice.FWVersion = _Device.FWVersion
            retDevice.HostAddress = _Device.HostAddress
            retDevice.MacAddress = _Device.MacAddress
            retDevice.ModelName = _Device.ModelName
            retDevice.SysName = _Device.SysName
            retDevice.SysObjectId = _Device.SysObjectId

            DeviceToV53 = retDevice

        End Function
        Public Shared Function DataDataToV53(ByVal _DeviceData As DataObjectV521.Device.CDeviceData, ByVal _AppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV53.Device.CDeviceData

            Dim retDeviceData As New DataObjectV53.Device.CDeviceData

            ' Address is always created, even when the source has none, so the result's Address is
            ' never Nothing; a missing source collection leaves that collection at CAddress's
            ' default.
            retDeviceData.Address = New DataObjectV53.Device.CAddress

            If (_DeviceData.Address IsNot Nothing) Then

                If (_DeviceData.Address.AbbrCollection IsNot Nothing) Then
                    retDeviceData.Address.AbbrCollection = V521toV53.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                If (_DeviceData.Address.GroupAbbrCollection IsNot Nothing) Then
                    retDeviceData.Address.GroupAbbrCollection = V521toV53.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                If (_DeviceData.Address.ProgramKeyCollection IsNot Nothing) Then
                    retDeviceData.Address.ProgramKeyCollection = V521toV53.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If

            End If

            If (_DeviceData.Authentication IsNot Nothing) Then
                ' Authentication is created only when the source has one. AuthSetting is passed
                ' Nothing as dest, so CAuthSetting.ConvertItem builds a new object; the source
                ' AuthSetting itself is not checked here and must be set.
                retDeviceData.Authentication = New DataObjectV53.Device.CAuthentication
                retDeviceData.Authentication.AuthSetting = V521toV53.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    retDeviceData.Authentication.UserCollection = V521toV53.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
                End If

                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    retDeviceData.Authentication.TrackCollection = V521toV53.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If

            Return retDeviceData
        End Function


    End Class

End Namespace
