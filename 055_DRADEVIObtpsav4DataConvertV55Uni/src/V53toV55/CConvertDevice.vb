' Turns a V53 device and its stored data into V55 objects. DeviceToV55 copies the device's
' identity fields into a new V55 device. DataDataToV55 assembles a new V55 CDeviceData by calling
' the address and user-authentication converters for each part the source has. The application
' option and the monochrome flag are passed down so the auth-setting, user and track converters
' can adjust their output.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53toV55.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53toV55.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53toV55.Admin

Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace V53toV55
    Public Class CConvertDevice
        ''' <summary>
        ''' Only these six identity fields reach the new V55 device.
        ''' </summary>
        Public Shared Function DeviceToV55(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV53.CDevice) As DataObjectV55.CDevice

            Dim _DeviceV55 As New DataObjectV55.CDevice

            With _DeviceV55

                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId

            End With


            Return _DeviceV55

        End Function

        Public Shared Function DataDataToV55(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV53.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.CDeviceData

            Dim _DeviceDataV55 As New DataObjectV55.Device.CDeviceData

            'Address
            _DeviceDataV55.Address = New DataObjectV55.Device.CAddress

            ' Address is always created on the V55 data, even when the source has none. Each
            ' sub-collection is converted only when the source has it; otherwise it stays at
            ' whatever a new CAddress holds.
            If (Not _DeviceData.Address Is Nothing) Then


                If (Not _DeviceData.Address.AbbrCollection Is Nothing) Then
                    _DeviceDataV55.Address.AbbrCollection = DataConvertV55.UnityToUnity.V53toV55.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                If (Not _DeviceData.Address.GroupAbbrCollection Is Nothing) Then
                    _DeviceDataV55.Address.GroupAbbrCollection = DataConvertV55.UnityToUnity.V53toV55.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                If (Not _DeviceData.Address.ProgramKeyCollection Is Nothing) Then
                    _DeviceDataV55.Address.ProgramKeyCollection = DataConvertV55.UnityToUnity.V53toV55.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If

            End If

            'Authentication
            If Not _DeviceData.Authentication Is Nothing Then

                ' Authentication is created only when the source has one; otherwise the V55 data
                ' keeps its default Authentication.
                _DeviceDataV55.Authentication = New DataObjectV55.Device.CAuthentication

                ' This option decides how a "UserSelect" track type is resolved inside
                ' CAuthSetting.ConvertItem.
                Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect

                ' AuthSetting is converted without a null check, so it must exist whenever
                ' Authentication does. Passing Nothing ByRef makes ConvertItem create a new
                ' object, and that object reaches the caller only through the return value.
                _DeviceDataV55.Authentication.AuthSetting = DataConvertV55.UnityToUnity.V53toV55.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)

                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    ' _AppOption and IsMonochrome are handed to the user and track converters
                    ' unchanged.
                    _DeviceDataV55.Authentication.UserCollection = DataConvertV55.UnityToUnity.V53toV55.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
                End If

                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    _DeviceDataV55.Authentication.TrackCollection = DataConvertV55.UnityToUnity.V53toV55.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If

            End If


            Return _DeviceDataV55

        End Function

    End Class

End Namespace
