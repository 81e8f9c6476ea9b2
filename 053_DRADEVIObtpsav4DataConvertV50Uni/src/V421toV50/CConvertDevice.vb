' Converts top-level V421 device objects to V50. DeviceToV50 copies the device identity fields.
' DataDataToV50 builds new V50 device data and passes the address book and user-authentication
' sections to the per-section converters in the V421toV50 namespace. A source section or
' collection that is Nothing is skipped, so the matching V50 member keeps its default.
Imports Obj421 = DRADEVIO.bt.psa.v4.DataObjectV421
Imports Obj50 = DRADEVIO.bt.psa.v4.DataObjectV50
Imports [IF] = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Namespace V421toV50
Public Class CConvertDevice

#Region "Public method"
    ''' <summary>
    ''' V421DeviceからV50デバイスへの変換
    ''' </summary>
    Public Shared Function DeviceToV50(ByVal _Device As Obj421.CDevice) As Obj50.CDevice
        ' Only the six identity fields below are copied; every other member of the new V50 device
        ' keeps its default value.
        Dim objDevice50 As New Obj50.CDevice

        objDevice50.FWVersion = _Device.FWVersion
        objDevice50.HostAddress = _Device.HostAddress
        objDevice50.MacAddress = _Device.MacAddress
        objDevice50.ModelName = _Device.ModelName
        objDevice50.SysName = _Device.SysName
        objDevice50.SysObjectId = _Device.SysObjectId

        Return objDevice50
    End Function

    ''' <summary>
    ''' V421DeviceDataからV50デバイスデータへの変換
    ''' </summary>
    Public Shared Function DataDataToV50(ByVal _DeviceData As Obj421.Device.CDeviceData, ByVal oAppOption As [IF].AppOption.CAppOption) As Obj50.Device.CDeviceData
        Dim objDeviceData50 As New Obj50.Device.CDeviceData

        'アドレス帳
        objDeviceData50.Address = New Obj50.Device.CAddress
        ' The V50 Address object is created before this check, so it exists even when the source
        ' has none. Each collection is converted only when the source holds it; otherwise it keeps
        ' the V50 default.
        If Not _DeviceData.Address Is Nothing Then
            If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                objDeviceData50.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V421toV50.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                objDeviceData50.Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V421toV50.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                objDeviceData50.Address.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V421toV50.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        'ユーザ認証
        If Not _DeviceData.Authentication Is Nothing Then
            ' Unlike Address, Authentication is created only when the source has that section, so
            ' it stays at its default otherwise.
            objDeviceData50.Authentication = New Obj50.Device.CAuthentication
            ' Nothing is passed as the destination, so ConvertItem builds a new V50 setting.
            ' ConvertItem reads the source without a null check, so AuthSetting must be present
            ' whenever Authentication is.
            objDeviceData50.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V421toV50.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
            If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                ' The application options are forwarded only to the user-collection conversion.
                objDeviceData50.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V421toV50.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
            End If
            If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                objDeviceData50.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V421toV50.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
            End If
        End If

        Return objDeviceData50
    End Function

#End Region
End Class
End Namespace
