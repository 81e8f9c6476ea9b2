' Converts a V63 device and its device data to V612 form. DevicetoV612 copies the device identity
' fields. DataDatatoV612 builds the address book and authentication parts, passing each collection
' to the matching converter in the V63toV612 Address and UserAuth namespaces. The app option and
' the monochrome flag are forwarded to the user-authentication converters.
Imports DataObjectV612 = DRADEVIO.bt.psa.v4.DataObjectV612

Namespace V63toV612
''' <summary>
''' CConvertDevice
''' </summary>
Public Class CConvertDevice

    ''' <summary>
    ''' Only the firmware version, host and MAC address, model name, system name and system object
    ''' id are set on the new V612 device here.
    ''' </summary>
    Public Shared Function DevicetoV612(ByVal _Device As DataObjectV63.CDevice) As DataObjectV612.CDevice

        Dim V612Device As New DataObjectV612.CDevice

        V612Device.FWVersion = _Device.FWVersion

        V612Device.HostAddress = _Device.HostAddress
        V612Device.MacAddress = _Device.MacAddress
        V612Device.ModelName = _Device.ModelName
        V612Device.SysName = _Device.SysName
        V612Device.SysObjectId = _Device.SysObjectId

        Return V612Device

    End Function

    Public Shared Function DataDatatoV612(ByVal _DeviceData As DataObjectV63.Device.CDeviceData, _
                                          ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                          ByVal IsMonochrome As Boolean) As DataObjectV612.Device.CDeviceData

        Dim V612DataData As New DataObjectV612.Device.CDeviceData

        ' Address is always created, even when the source has none. Each collection is converted
        ' only when the source supplies it; otherwise it keeps whatever the new CAddress holds.
        V612DataData.Address = New DataObjectV612.Device.CAddress

        If Not (_DeviceData.Address Is Nothing) Then

            If Not (_DeviceData.Address.AbbrCollection Is Nothing) Then
                V612DataData.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V63toV612.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If

            If Not (_DeviceData.Address.GroupAbbrCollection Is Nothing) Then
                V612DataData.Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V63toV612.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If

            If Not (_DeviceData.Address.ProgramKeyCollection Is Nothing) Then
                V612DataData.Address.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V63toV612.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If

        End If


        ' The V612 Authentication is created only when the source has one; otherwise it is left as
        ' the new CDeviceData constructed it.
        If Not _DeviceData.Authentication Is Nothing Then

            Dim IsNeedTrack As Boolean

            V612DataData.Authentication = New DataObjectV612.Device.CAuthentication

            ' This bulk user-select option decides how a "UserSelect" track type is resolved
            ' inside CAuthSetting.ConvertItem.
            IsNeedTrack = _AppOption.BulkFunctionConvertUserSelect

            ' A literal Nothing is passed for the ByRef destination, so ConvertItem creates the
            ' object and only its return value is kept. AuthSetting is read without a Nothing
            ' check, so the source must supply it.
            V612DataData.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V63toV612.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)

            If Not (_DeviceData.Authentication.UserCollection Is Nothing) Then
                V612DataData.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V63toV612.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
            End If

            If Not (_DeviceData.Authentication.TrackCollection Is Nothing) Then
                V612DataData.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V63toV612.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
            End If

        End If

        Return V612DataData

    End Function


End Class
End Namespace
