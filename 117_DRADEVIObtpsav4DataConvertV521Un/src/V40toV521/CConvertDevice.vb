' Converts V40 device objects into their V521 counterparts. DevicetoV521 copies a device's
' identifying fields. DataDatatoV521 builds a new V521 device-data object. It fills the address
' and authentication parts by passing each V40 sub-object to the matching converter in the Address
' and UserAuth namespaces. Each method returns a newly created destination object.
Imports DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V40toV521.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V40toV521.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V40toV521.SystemConfig
Imports DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V40toV521.UserAuth

Imports DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V40toV521.Reference


Namespace V40toV521
Public Class CConvertDevice

    ''' <summary>
    ''' Copies firmware version, host and MAC address, model, system name and system object id into
    ''' a new V521 device; any other V521 members keep their defaults. _Device must not be Nothing.
    ''' </summary>
    Public Shared Function DevicetoV521( _
        ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV40.CDevice _
            ) As DataObjectV521.CDevice

        Dim dvc As New DataObjectV521.CDevice

        With dvc
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId
        End With

        Return dvc

    End Function


    Public Shared Function DataDatatoV521( _
        ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.CDeviceData, _
        ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
            ) As DataObjectV521.Device.CDeviceData

        ' The result always gets an Address object, even when the source has none, so callers can
        ' read dest.Address without a null check. Authentication, by contrast, stays Nothing when
        ' the source has none.
        Dim dest As New DataObjectV521.Device.CDeviceData

        'Addressの設定
        dest.Address = New DataObjectV521.Device.CAddress()
        If Not source.Address Is Nothing AndAlso Not source.Address.AbbrCollection Is Nothing Then
            dest.Address.AbbrCollection = DataConvertV521.UnityToUnity.V40toV521.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
        End If

        'UserAuthの設定
        If Not source.Authentication Is Nothing Then
            dest.Authentication = New DataObjectV521.Device.CAuthentication
            ' Passing Nothing as dest makes CAuthSetting.ConvertItem create a fresh V521 setting.
            ' AuthSetting is read without a check, so it must be present whenever Authentication
            ' is.
            dest.Authentication.AuthSetting = CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
            If Not source.Authentication.UserCollection Is Nothing Then
                ' Only the user converter receives the application options.
                dest.Authentication.UserCollection = DataConvertV521.UnityToUnity.V40toV521.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
            End If
            If Not source.Authentication.TrackCollection Is Nothing Then
                dest.Authentication.TrackCollection = DataConvertV521.UnityToUnity.V40toV521.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
            End If

        End If
        Return dest
    End Function

End Class
End Namespace
