' Builds V67 device objects from V422 ones. DevicetoV67 copies the device's identifying fields,
' and DataDatatoV67 builds the address and authentication parts of the device data by passing each
' source collection to its own converter class. The application option and the monochrome flag are
' only forwarded, to the user converter and the track converter respectively.
Imports DRADEVIO.bt.psa.v4.DataObjectV422
Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V422toV67
Public Class CConvertDevice

    Public Shared Function DevicetoV67(ByVal _Device As DataObjectV422.CDevice) As DataObjectV67.CDevice
        ' Only these six fields are carried into a new object; the source object is read but not
        ' modified.
        Dim objMdl As New DataObjectV67.CDevice

        objMdl.FWVersion = _Device.FWVersion
        objMdl.HostAddress = _Device.HostAddress
        objMdl.MacAddress = _Device.MacAddress
        objMdl.ModelName = _Device.ModelName
        objMdl.SysName = _Device.SysName
        objMdl.SysObjectId = _Device.SysObjectId

        Return objMdl
    End Function

    Public Shared Function DataDatatoV67(ByVal _DeviceData As DataObjectV422.Device.CDeviceData, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV67.Device.CDeviceData
        Dim objMdl As New DataObjectV67.Device.CDeviceData
        'V4.1 From 開始
        objMdl.Address = New DataObjectV67.Device.CAddress()
        ' The Address container is created even when the source has none, so the result always has
        ' a non-null Address. Each of its three collections is converted only when the matching
        ' source collection is non-null.
        If Not _DeviceData.Address Is Nothing Then
            If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                objMdl.Address.AbbrCollection = DataConvertV67.UnityToUnity.V422toV67.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If

            If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                objMdl.Address.GroupAbbrCollection = DataConvertV67.UnityToUnity.V422toV67.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If

            If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                objMdl.Address.ProgramKeyCollection = DataConvertV67.UnityToUnity.V422toV67.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If
        'V4.1 From 終了
        'V4.1 Auth 開始
        If Not _DeviceData.Authentication Is Nothing Then
            ' Unlike Address, Authentication is created only when the source has it. AuthSetting
            ' is converted with Nothing as dest, so ConvertItem always builds a fresh settings
            ' object.
            objMdl.Authentication = New DataObjectV67.Device.CAuthentication
            objMdl.Authentication.AuthSetting = DataConvertV67.UnityToUnity.V422toV67.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
            If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                objMdl.Authentication.UserCollection = DataConvertV67.UnityToUnity.V422toV67.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
            End If
            If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                objMdl.Authentication.TrackCollection = DataConvertV67.UnityToUnity.V422toV67.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
            End If
        End If
        'V4.1 Auth 終了
        Return objMdl
    End Function

End Class
End Namespace
