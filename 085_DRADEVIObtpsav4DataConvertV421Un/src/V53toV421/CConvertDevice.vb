' Converts a V5.3 device and its data into V4.2.1 objects by handing each part to the V53toV421
' converter for that type. DeviceToV421 copies the identifying fields. DataDataToV421 builds the
' address and authentication sections, converting each collection only when the source has it.
Imports System.Text
Imports DataObjectV53 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports DataObjectV421 = DRADEVIO.bt.psa.v4.DataObjectV421
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine

Namespace V53toV421
Public Class CConvertDevice

    ''' <summary>
    ''' Copies only the six identity fields listed; nothing else from the source device carries
    ''' over.
    ''' </summary>
    Public Shared Function DeviceToV421(ByVal _Device As DataObjectV53.CDevice) As DataObjectV421.CDevice
        Dim Device As New DataObjectV421.CDevice
        Device.FWVersion = _Device.FWVersion
        Device.HostAddress = _Device.HostAddress
        Device.MacAddress = _Device.MacAddress
        Device.ModelName = _Device.ModelName
        Device.SysName = _Device.SysName
        Device.SysObjectId = _Device.SysObjectId
        Return Device
    End Function

    Public Shared Function DataDataToV421(ByVal _DeviceData As DataObjectV53.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV421.Device.CDeviceData
        Dim DeviceData As New DataObjectV421.Device.CDeviceData

        '----- Address -----
        DeviceData.Address = New DataObjectV421.Device.CAddress
        ' The destination Address is always created, even when the source has none, so callers get
        ' an empty section rather than Nothing. Collections missing from the source stay as the
        ' new object leaves them.
        If _DeviceData.Address Is Nothing = False Then
            If _DeviceData.Address.AbbrCollection Is Nothing = False Then
                ' CreateCollection is used here, so address entries whose send mode V4.2.1 lacks
                ' are dropped. Group entries and program keys below are converted whole.
                DeviceData.Address.AbbrCollection = DataConvertV421.UnityToUnity.V53toV421.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)

            End If
            If _DeviceData.Address.GroupAbbrCollection Is Nothing = False Then
                '   Convert GroupAbbr
                DeviceData.Address.GroupAbbrCollection = DataConvertV421.UnityToUnity.V53toV421.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If


            If _DeviceData.Address.ProgramKeyCollection Is Nothing = False Then
                DeviceData.Address.ProgramKeyCollection = DataConvertV421.UnityToUnity.V53toV421.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If

        End If
        '----- End Address -----


        '-----User -----
        If _DeviceData.Authentication Is Nothing = False Then
            ' Unlike Address, Authentication is created only when the source has one. _AppOption
            ' is read at this point, so it must not be Nothing whenever authentication data is
            ' present.
            DeviceData.Authentication = New DataObjectV421.Device.CAuthentication
            Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect

            ' AuthSetting is passed on without a Nothing check, with the bulk user-select option
            ' as the last argument.
            DeviceData.Authentication.AuthSetting = DataConvertV421.UnityToUnity.V53toV421.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)
            If _DeviceData.Authentication.UserCollection Is Nothing = False Then
                DeviceData.Authentication.UserCollection = DataConvertV421.UnityToUnity.V53toV421.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If

            If _DeviceData.Authentication.TrackCollection Is Nothing = False Then
                DeviceData.Authentication.TrackCollection = DataConvertV421.UnityToUnity.V53toV421.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
            End If

        End If
        '----- End User -----
        Return DeviceData
    End Function


End Class
End Namespace
