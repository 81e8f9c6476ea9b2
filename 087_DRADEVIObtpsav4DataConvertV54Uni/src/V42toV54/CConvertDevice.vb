' Converts V42 device identity and device data into V54 objects. DevicetoV54 copies the
' identifying fields. DataDatatoV54 builds the data object from the address book and
' authentication parts and hands each collection to the matching converter. It passes the
' application options to the user converter and the monochrome flag to the track converter.
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V42toV54.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV42

Imports DataV54 = DRADEVIO.bt.psa.v4.DataObjectV54

Namespace V42toV54
    Public Class CConvertDevice

        ''' <summary>
        ''' Always returns a new V54 device that holds the six identifying values of the source.
        ''' </summary>
        Public Shared Function DevicetoV54(ByVal _Device As DataObjectV42.CDevice) As DataV54.CDevice
            Dim oDeviceV54 As New DataV54.CDevice
            oDeviceV54.FWVersion = _Device.FWVersion
            oDeviceV54.HostAddress = _Device.HostAddress
            oDeviceV54.MacAddress = _Device.MacAddress
            oDeviceV54.ModelName = _Device.ModelName
            oDeviceV54.SysName = _Device.SysName
            oDeviceV54.SysObjectId = _Device.SysObjectId
            Return oDeviceV54
        End Function

        Public Shared Function DataDatatoV54(ByVal _DeviceData As DataObjectV42.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataV54.Device.CDeviceData
            Dim ldevicedataV54 As New DataV54.Device.CDeviceData

            ' アドレス帳情報
            ldevicedataV54.Address = New DataV54.Device.CAddress
            ' The Address object is created even when the source has none, so the result always
            ' has an Address. Each of the three collections is converted only when the source has
            ' it, and otherwise it stays as the new CAddress holds it.
            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    ldevicedataV54.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    ldevicedataV54.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    ldevicedataV54.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If
            '認証情報
            If Not _DeviceData.Authentication Is Nothing Then
                ' Authentication is created only when the source has it. AuthSetting is then
                ' converted every time with a Nothing target, so ConvertItem creates a fresh
                ' object, and the source AuthSetting must exist whenever Authentication does.
                ldevicedataV54.Authentication = New DataV54.Device.CAuthentication
                'AuthSetting
                ldevicedataV54.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    ' User conversion needs the application options and track conversion needs the
                    ' monochrome flag. Both come straight from this function's arguments.
                    ldevicedataV54.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
                End If
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    ldevicedataV54.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If
            Return ldevicedataV54
        End Function

    End Class
End Namespace
