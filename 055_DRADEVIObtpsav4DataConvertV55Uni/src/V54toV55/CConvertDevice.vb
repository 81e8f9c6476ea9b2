' Turns a version 54 device and its stored data into version 55 objects. DeviceToV55 copies the
' identity fields of the device record. DataDataToV55 builds new V55 device data and delegates the
' address book and authentication parts to the converter classes in the Address and UserAuth
' namespaces. It passes the application option and the monochrome flag to those converters where
' they take them. Every address, user and track collection is converted only when its source is
' not Nothing.
Imports v54 = DRADEVIO.bt.psa.v4.DataObjectV54
Imports V55 = DRADEVIO.bt.psa.v4.DataObjectV55
Imports MfpLibrary = DRADEVIO.bt.psa.v2.Plugin

Namespace V54toV55
    Public Class CConvertDevice
        ''' <summary>
        ''' Returns a new V55 device carrying the firmware version, host and MAC address, model
        ''' name, system name and system object ID copied from the source.
        ''' </summary>
        Public Shared Function DeviceToV55(ByVal _Device As v54.CDevice) As V55.CDevice
            Dim retDevice As New V55.CDevice

            retDevice.FWVersion = _Device.FWVersion
            retDevice.HostAddress = _Device.HostAddress
            retDevice.MacAddress = _Device.MacAddress
            retDevice.ModelName = _Device.ModelName
            retDevice.SysName = _Device.SysName
            retDevice.SysObjectId = _Device.SysObjectId

            Return retDevice
        End Function

        Public Shared Function DataDataToV55(ByVal _DeviceData As v54.Device.CDeviceData, ByVal _AppOption As MfpLibrary.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As V55.Device.CDeviceData
            ' The address container is created even when the source has no address data, so the
            ' result always carries one; each of its collections keeps the V55 default unless its
            ' source exists.
            Dim retDevice As New V55.Device.CDeviceData

            'Address
            retDevice.Address = New V55.Device.CAddress
            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    retDevice.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    retDevice.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    retDevice.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            'Authentication
            If Not _DeviceData.Authentication Is Nothing Then
                ' Authentication is only created when the source has it. AuthSetting is then
                ' converted with Nothing as the destination, so a fresh object is built.
                retDevice.Authentication = New V55.Device.CAuthentication

                'AuthSetting
                Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
                retDevice.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, _
                                                                                         Nothing, _
                                                                                         IsNeedTrack)

                'User
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    retDevice.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
                End If

                'Track
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    retDevice.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If

            End If

            Return retDevice

        End Function
    End Class
End Namespace
