' Converts device-level V42 objects into new V72 ones. DevicetoV72 copies the identifying fields
' of a device. DataDatatoV72 builds a new CDeviceData that always has an Address. It fills address
' and authentication parts only where the source part is present, handing each collection to its
' converter class in the Address and UserAuth namespaces. The app option and monochrome flag are
' not used here; they are only passed on to the user and track converters.
Option Explicit On
Option Strict On
Imports V2_DO_UserAuth = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption
Imports V4_DC_V72_Address = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V42toV72.Address
Imports V4_DC_V72_UserAuth = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V42toV72.UserAuth

Namespace V42toV72
Public Class CConvertDevice

    ''' <summary>データオブジェクト変換（Device）</summary>
    Public Shared Function DevicetoV72(_Device As DataObjectV42.CDevice) As DataObjectV72.CDevice

        ' Only these six fields are carried over; any other member of the V72 device keeps the
        ' value its constructor gives it.
        Return New DataObjectV72.CDevice With {
            .FWVersion = _Device.FWVersion,
            .HostAddress = _Device.HostAddress,
            .MacAddress = _Device.MacAddress,
            .ModelName = _Device.ModelName,
            .SysName = _Device.SysName,
            .SysObjectId = _Device.SysObjectId
        }

    End Function


    ''' <summary>データオブジェクト変換（DeviceData）</summary>
    Public Shared Function DataDatatoV72(
        _DeviceData As DataObjectV42.Device.CDeviceData,
        oAppOption As V2_DO_UserAuth, IsMonochrome As Boolean
    ) As DataObjectV72.Device.CDeviceData

        ' The result is always a new object, so nothing from an earlier conversion is reused.
        Dim oDeviceData As New DataObjectV72.Device.CDeviceData

        '--Address
        oDeviceData.Address = New DataObjectV72.Device.CAddress()

        ' The V72 Address exists even when the source has none; each of its collections is
        ' replaced only when the matching source collection is non-null.
        If _DeviceData.Address IsNot Nothing Then
            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                oDeviceData.Address.AbbrCollection = V4_DC_V72_Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If

            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                oDeviceData.Address.GroupAbbrCollection = V4_DC_V72_Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If

            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                oDeviceData.Address.ProgramKeyCollection = V4_DC_V72_Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        '--Authentication
        If _DeviceData.Authentication IsNot Nothing Then
            ' Authentication is created only when the source has one, and otherwise keeps the V72
            ' default. AuthSetting is converted with no null check and with Nothing as the
            ' destination, so ConvertItem always builds a new setting and the source AuthSetting
            ' must not be Nothing.
            oDeviceData.Authentication = New DataObjectV72.Device.CAuthentication()
            oDeviceData.Authentication.AuthSetting = V4_DC_V72_UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

            If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                ' The user converter also receives the app option, and the track converter below
                ' receives the monochrome flag.
                oDeviceData.Authentication.UserCollection = V4_DC_V72_UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
            End If

            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                oDeviceData.Authentication.TrackCollection = V4_DC_V72_UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
            End If
        End If

        Return oDeviceData

    End Function

End Class
End Namespace
