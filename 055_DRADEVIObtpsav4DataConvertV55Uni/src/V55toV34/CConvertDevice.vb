' Converts a V55 device and its data into V34 objects. DeviceToV34 copies six identity fields.
' DataDataToV34 builds the address book and authentication parts by handing each collection to the
' matching converter in the V55toV34 Address and UserAuth namespaces. A missing address section
' still yields an empty V34 address object. A missing authentication section leaves Authentication
' as the V34 constructor set it.
Imports System.Text

Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV34

Namespace V55toV34
Public Class CConvertDevice

    ''' <summary>
    ''' Always returns a new V34 device; _Device must not be Nothing.
    ''' </summary>
    Public Shared Function DeviceToV34(ByVal _Device As DataObjectV55.CDevice) As DataObjectV34.CDevice
        Dim dvcV34 As New DataObjectV34.CDevice
        dvcV34.FWVersion = _Device.FWVersion
        dvcV34.HostAddress = _Device.HostAddress
        dvcV34.MacAddress = _Device.MacAddress
        dvcV34.ModelName = _Device.ModelName
        dvcV34.SysName = _Device.SysName
        dvcV34.SysObjectId = _Device.SysObjectId
        Return dvcV34
    End Function

    Public Shared Function DataDataToV34(ByVal _DeviceData As DataObjectV55.Device.CDeviceData, ByVal _AppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV34.Device.CDeviceData

        Dim ddV34 As New DataObjectV34.Device.CDeviceData

        ' The address object is created before the checks, so the result has one even when the
        ' source has none. Each collection inside it is converted only if the source holds it.
        ddV34.Address = New DataObjectV34.Device.CAddress
        If Not _DeviceData.Address Is Nothing Then
            If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                ddV34.Address.AbbrCollection = v4.DataConvertV55.UnityToUnity.V55toV34.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                ddV34.Address.GroupAbbrCollection = v4.DataConvertV55.UnityToUnity.V55toV34.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If

            If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                ddV34.Address.ProgramKeyCollection = v4.DataConvertV55.UnityToUnity.V55toV34.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        If Not _DeviceData.Authentication Is Nothing Then
            ddV34.Authentication = New DataObjectV34.Device.CAuthentication
            Dim IsNeedTrack As Boolean
            ' This option decides how CAuthSetting.ConvertItem maps a "UserSelect" track type.
            ' True gives "OnWithUserAuthentication" and False gives "None".
            IsNeedTrack = _AppOption.BulkFunctionConvertUserSelect
            ' Passing Nothing as dest makes ConvertItem create the V34 setting. AuthSetting itself
            ' is not checked for Nothing before conversion.
            ddV34.Authentication.AuthSetting = v4.DataConvertV55.UnityToUnity.V55toV34.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)

            If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                ' The user converter receives the whole application option object, unlike the
                ' track converter.
                ddV34.Authentication.UserCollection = v4.DataConvertV55.UnityToUnity.V55toV34.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If
            If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                ddV34.Authentication.TrackCollection = v4.DataConvertV55.UnityToUnity.V55toV34.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
            End If
        End If

        Return ddV34

    End Function

End Class
End Namespace
