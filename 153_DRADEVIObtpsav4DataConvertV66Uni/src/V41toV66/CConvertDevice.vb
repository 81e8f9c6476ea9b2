' Builds V66 device objects from V41 ones. DevicetoV66 copies the device's identifying values into
' a new object. DataDatatoV66 builds the device data by handing the address and
' user-authentication parts to the per-area converters in the Address and UserAuth namespaces; the
' application options go only to the user conversion.
Imports DRADEVIO.bt.psa.v4.DataObjectV66
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V41toV66.Address
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports V41 = DRADEVIO.bt.psa.v4.DataObjectV41
Imports V66 = DRADEVIO.bt.psa.v4.DataObjectV66

Namespace V41toV66
    Public Class CConvertDevice

        ''' <summary>
        ''' Reads _Device without a check, so it must not be Nothing; only these six identity values
        ''' are carried over into the new object.
        ''' </summary>
        Public Shared Function DevicetoV66(ByVal _Device As V41.CDevice) As CDevice
            Dim oDevice As New CDevice

            'デバイスライブラリ共通領域
            oDevice.FWVersion = _Device.FWVersion
            oDevice.HostAddress = _Device.HostAddress
            oDevice.MacAddress = _Device.MacAddress
            oDevice.ModelName = _Device.ModelName
            oDevice.SysName = _Device.SysName
            oDevice.SysObjectId = _Device.SysObjectId

            Return oDevice
        End Function

        Public Shared Function DataDatatoV66(ByVal _DeviceData As V41.Device.CDeviceData, ByVal oAppOption As CAppOption) As V66.Device.CDeviceData
            Dim oDeviceData As New V66.Device.CDeviceData

            'Address
            oDeviceData.Address = New V66.Device.CAddress()
            ' An empty V66 address is created even when the source has none, so the result always
            ' has an Address. Each collection is converted only when it is present in the source;
            ' otherwise it is left as the new CAddress sets it.
            If (Not _DeviceData.Address Is Nothing) Then
                If (Not _DeviceData.Address.AbbrCollection Is Nothing) Then
                    oDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If (Not _DeviceData.Address.GroupAbbrCollection Is Nothing) Then
                    oDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If (Not _DeviceData.Address.ProgramKeyCollection Is Nothing) Then
                    oDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            'UserAuth
            'チェンジログNo.25
            If (Not _DeviceData.Authentication Is Nothing) Then
                ' Authentication is created only when the source has one; otherwise it stays as
                ' the new CDeviceData leaves it.
                oDeviceData.Authentication = New V66.Device.CAuthentication()
                ' Passing Nothing as dest makes ConvertItem create a fresh V66 setting. The source
                ' AuthSetting is dereferenced there without a check, so it must not be Nothing.
                oDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

                If (Not _DeviceData.Authentication.UserCollection Is Nothing) Then
                    oDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
                End If

                If (Not _DeviceData.Authentication.TrackCollection Is Nothing) Then
                    oDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If

            Return oDeviceData
        End Function
    End Class
End Namespace
