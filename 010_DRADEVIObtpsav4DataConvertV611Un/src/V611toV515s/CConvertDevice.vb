' Converts a V611 device record and its device data into V515s objects. Each nested collection and
' the authentication settings are passed to the per-type converters in the Address and UserAuth
' namespaces. Nested parts are converted only when they exist in the source. The application
' option decides how a user-selected tracking mode is carried over.
Imports DRADEVIO.bt.psa.v4.DataObjectV611
Imports DRADEVIO.bt.psa.v4.DataObjectV515s
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V611toV515s.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V611toV515s.UserAuth

Namespace V611toV515s
Public Class CConvertDevice

    ''' <summary>
    ''' Builds a new V515s device that holds only these six identity fields, copied as they are.
    ''' </summary>
    Public Shared Function DevicetoV515s(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV611.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV515s.CDevice

        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV515s.CDevice
        With dest
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId
        End With

        Return dest
    End Function

    Public Shared Function DataDatatoV515s(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV611.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.CDeviceData

        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.CDeviceData

        ' Address is always created, so the result never has a Nothing Address, even when the
        ' source has none. Each of its three collections is converted only when the source
        ' collection exists.
        dest.Address = New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.CAddress

        If Not _DeviceData.Address Is Nothing Then
            If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                dest.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V611toV515s.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If

            If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                dest.Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V611toV515s.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If

            If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                dest.Address.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V611toV515s.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        ' Authentication stays unset unless the source has one. Inside this block, AuthSetting is
        ' converted without a null check, and _AppOption is read twice, so neither may be Nothing.
        If Not _DeviceData.Authentication Is Nothing Then
            dest.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.CAuthentication
            Dim IsNeedTrack As Boolean
            IsNeedTrack = _AppOption.BulkFunctionConvertUserSelect
            ' Passing Nothing as dest makes ConvertItem build a new setting. IsNeedTrack decides
            ' whether a UserSelect track type becomes OnWithUserAuthentication or None.
            dest.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V611toV515s.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)
            If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                dest.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V611toV515s.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If

            If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                dest.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V611toV515s.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
            End If
        End If

        Return dest
    End Function

End Class
End Namespace
