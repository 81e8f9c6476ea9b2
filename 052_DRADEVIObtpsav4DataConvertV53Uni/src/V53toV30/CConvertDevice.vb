' Converts a V53 device and its data to V30 objects. DeviceToV30 copies the identifying fields.
' DataDataToV30 builds the address section from the abbreviation, group and program key
' converters, and the authentication section from the auth setting, user and track converters. It
' skips any V53 part that is Nothing. The app options are passed on to the user-related
' conversions.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Namespace V53toV30

Public Class CConvertDevice

    ''' <summary>
    ''' Only the six identity fields are copied, and each call returns a new V30 device.
    ''' </summary>
    Public Shared Function DeviceToV30(ByVal _Device As v4.DataObjectV53.CDevice) As v3.DataObjectV30.CDevice
        Dim ConvertDevice As New v3.DataObjectV30.CDevice

        ConvertDevice.FWVersion = _Device.FWVersion
        ConvertDevice.HostAddress = _Device.HostAddress
        ConvertDevice.MacAddress = _Device.MacAddress
        ConvertDevice.ModelName = _Device.ModelName
        ConvertDevice.SysName = _Device.SysName
        ConvertDevice.SysObjectId = _Device.SysObjectId

        Return ConvertDevice
    End Function
    Public Shared Function DataDataToV30(ByVal _DeviceData As v4.DataObjectV53.Device.CDeviceData, ByVal _AppOption As CAppOption) As v3.DataObjectV30.Device.CDeviceData

        Dim ConvertDeviceDataV40 As New v3.DataObjectV30.Device.CDeviceData
        Try
            ' Address is always created, even when the source has no address, so the result never
            ' has a Nothing Address. The three collections keep their defaults when the matching
            ' source part is Nothing.
            ConvertDeviceDataV40.Address = New v3.DataObjectV30.Device.CAddress

            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    ConvertDeviceDataV40.Address.AbbrCollection = v4.DataConvertV53.UnityToUnity.V53toV30.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    ConvertDeviceDataV40.Address.GroupAbbrCollection = v4.DataConvertV53.UnityToUnity.V53toV30.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    ConvertDeviceDataV40.Address.ProgramKeyCollection = v4.DataConvertV53.UnityToUnity.V53toV30.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If


            ' Unlike Address, Authentication is left at the new object's default when the source
            ' has none.
            If Not _DeviceData.Authentication Is Nothing Then
                ConvertDeviceDataV40.Authentication = New v3.DataObjectV30.Device.CAuthentication
                ' The user-select flag from the app options goes to the auth setting conversion.
                ' AuthSetting itself is not checked for Nothing before it is passed.
                Dim UserConvertSelect As Boolean = _AppOption.BulkFunctionConvertUserSelect
                ConvertDeviceDataV40.Authentication.AuthSetting = v4.DataConvertV53.UnityToUnity.V53toV30.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, UserConvertSelect)
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    ConvertDeviceDataV40.Authentication.UserCollection = v4.DataConvertV53.UnityToUnity.V53toV30.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    ConvertDeviceDataV40.Authentication.TrackCollection = v4.DataConvertV53.UnityToUnity.V53toV30.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If


            Return ConvertDeviceDataV40
        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
End Namespace
