' Top-level V51-to-V611 device conversion. DevicetoV611 copies a device's identity fields into a
' new V611 device. DataDatatoV611 builds new V611 device data: address collections go to the
' Address converters, and authentication goes to CAuthSetting and the CUser and CTrack collection
' builders. The app option and monochrome flag are passed through to those builders, and any
' source section that is Nothing is skipped.
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V51toV611.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V51toV611.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V51toV611.Admin
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V51toV611.Address
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V51toV611
Public Class CConvertDevice

#Region " Methods "

    ''' <summary>
    ''' 변환
    ''' </summary>
    ''' <param name="_Device"></param>
    ''' <returns name="_Device">CDevice</returns>
    ''' <remarks></remarks>
    Public Shared Function DevicetoV611(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV51.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV611.CDevice

        ' Only the six identity fields below are copied. Every other member of the new V611 device
        ' keeps its default.
        Dim _newDevice As New DataObjectV611.CDevice

        ' 공통 항목 
        _newDevice.FWVersion = _Device.FWVersion
        _newDevice.HostAddress = _Device.HostAddress
        _newDevice.MacAddress = _Device.MacAddress
        _newDevice.ModelName = _Device.ModelName
        _newDevice.SysName = _Device.SysName
        _newDevice.SysObjectId = _Device.SysObjectId

        Return _newDevice

    End Function

    ''' <summary>
    ''' 변환
    ''' </summary>
    ''' <param name="_DeviceData"></param>
    ''' <returns name="_DeviceData">V611.CDeviceData</returns>
    ''' <remarks></remarks>
    Public Shared Function DataDatatoV611(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV51.Device.CDeviceData, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.CDeviceData

        ' Despite its name, this variable holds the V611 result being built, not the input.
        Dim source As New DRADEVIO.bt.psa.v4.DataObjectV611.Device.CDeviceData

        With source
            ' Address is always created, so the result never has a Nothing Address even when the
            ' source has none. Each collection whose source is Nothing stays at its default.
            .Address = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.CAddress
            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    .Address.AbbrCollection = V51toV611.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    .Address.GroupAbbrCollection = V51toV611.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    .Address.ProgramKeyCollection = V51toV611.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' Authentication is created only when the source has it; otherwise the result's
            ' Authentication keeps its default.
            If Not _DeviceData.Authentication Is Nothing Then
                .Authentication = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.CAuthentication

                ' Passing Nothing makes ConvertItem create a fresh CAuthSetting for the result.
                .Authentication.AuthSetting = V51toV611.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    ' The app option and monochrome flag go on to the user converter; the track
                    ' converter below receives only the monochrome flag.
                    .Authentication.UserCollection = V51toV611.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption, IsMonochrome)
                End If
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    .Authentication.TrackCollection = V51toV611.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If
        End With

        Return source

    End Function

#End Region

End Class
End Namespace
