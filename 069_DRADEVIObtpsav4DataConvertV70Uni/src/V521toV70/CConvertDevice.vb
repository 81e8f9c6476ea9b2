' Maps V521 device objects to their V70 equivalents. DevicetoV70 copies the device identity
' fields. DataDatatoV70 builds a new V70 device-data object and hands the address book and
' authentication parts to the per-area converters. It also passes the app option and the
' monochrome flag through to the user and track conversions. Source parts that are Nothing are
' skipped, so the V70 defaults stay in place for them.
Imports System.Text
Imports DRADEVIO.bt.psa.v4.DataObjectV70.CDevice
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting
Imports ConstAdminSetting = DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.CEnumDefine
Imports C = DRADEVIO.bt.psa.v4.DataObjectV70

Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.CEnumDefine
Imports ConstCommonV521 = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine
Imports DeviceDataV521 = DRADEVIO.bt.psa.v4.DataObjectV521.Device
Imports DeviceDataV70 = DRADEVIO.bt.psa.v4.DataObjectV70.Device


Namespace V521toV70
Public Class CConvertDevice
#Region "CDataObjectV521.CDevice -> CDataObjectV70.CDevice"
    ''' <summary>
    ''' Copies the six identity properties directly into a new V70 device. _Device must be non-null.
    ''' </summary>
    Public Shared Function DevicetoV70(ByVal _Device As DataObjectV521.CDevice) As DataObjectV70.CDevice
        Return New DataObjectV70.CDevice() With {.FWVersion = _Device.FWVersion, .HostAddress = _Device.HostAddress, .MacAddress = _Device.MacAddress, .ModelName = _Device.ModelName, .SysName = _Device.SysName, .SysObjectId = _Device.SysObjectId}
    End Function

#End Region


#Region "CDataObjectV521.Device.CDeviceData -> CDataObjectV70.Device.CDeviceData"
    Public Shared Function DataDatatoV70(ByVal _DeviceData As DataObjectV521.Device.CDeviceData, ByVal _AppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DeviceDataV70.CDeviceData
        Dim returnDeviceData As New DeviceDataV70.CDeviceData

        ' Address is always created, even when the source has none, so the result always has a
        ' non-null Address. Each abbreviation, group and program key collection is converted only
        ' when it is present in the source.
        returnDeviceData.Address = New DeviceDataV70.CAddress
        If Not _DeviceData.Address Is Nothing Then
            If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                returnDeviceData.Address.AbbrCollection = v4.DataConvertV70.UnityToUnity.V521toV70.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If

            If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                returnDeviceData.Address.GroupAbbrCollection = v4.DataConvertV70.UnityToUnity.V521toV70.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If

            If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                returnDeviceData.Address.ProgramKeyCollection = v4.DataConvertV70.UnityToUnity.V521toV70.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If

        End If

        ' Unlike Address, Authentication is created only when the source has one. When the source
        ' has none, the default of the new CDeviceData is kept.
        If Not _DeviceData.Authentication Is Nothing Then
            returnDeviceData.Authentication = New DeviceDataV70.CAuthentication

            ' Passing Nothing as dest makes CAuthSetting.ConvertItem create a new V70 setting.
            ' AuthSetting itself is not null-checked here, so the source must carry one whenever
            ' Authentication exists.
            returnDeviceData.Authentication.AuthSetting = v4.DataConvertV70.UnityToUnity.V521toV70.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

            If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                ' IsMonochrome reaches both the user and the track conversion, but only the user
                ' conversion also receives _AppOption.
                returnDeviceData.Authentication.UserCollection = v4.DataConvertV70.UnityToUnity.V521toV70.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
            End If

            If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                returnDeviceData.Authentication.TrackCollection = v4.DataConvertV70.UnityToUnity.V521toV70.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
            End If
        End If

        Return returnDeviceData
    End Function

#End Region

End Class
End Namespace
