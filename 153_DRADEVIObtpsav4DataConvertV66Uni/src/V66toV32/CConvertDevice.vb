' Builds V32 device objects from V66 ones. DeviceToV32 copies the device identity fields.
' DataDataToV32 assembles the device data: it hands each address and authentication collection to
' its converter in the Address and UserAuth namespaces and skips any part the source lacks. The
' app option carries the user's choice that decides how a user-select tracking mode is converted.
Imports DRADEVIO.bt.psa.v4.DataObjectV66
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV32.UserAuth

Namespace V66toV32
    Public Class CConvertDevice


        ''' <summary>
        ''' The function name serves as the result variable. Each call returns a new object, and
        ''' _Device must not be Nothing.
        ''' </summary>
        Public Shared Function DeviceToV32(ByVal _Device As CDevice) As DRADEVIO.bt.psa.v3.DataObjectV32.CDevice
            DeviceToV32 = New DRADEVIO.bt.psa.v3.DataObjectV32.CDevice
            DeviceToV32.FWVersion = _Device.FWVersion
            DeviceToV32.HostAddress = _Device.HostAddress
            DeviceToV32.MacAddress = _Device.MacAddress
            DeviceToV32.ModelName = _Device.ModelName
            DeviceToV32.SysName = _Device.SysName
            DeviceToV32.SysObjectId = _Device.SysObjectId
        End Function

        Public Shared Function DataDataToV32(ByVal _DeviceData As DataObjectV66.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v3.DataObjectV32.Device.CDeviceData
            Dim TMPdeviceData As New v3.DataObjectV32.Device.CDeviceData
            ' The V32 address is always created, even when the source has none. The caller
            ' therefore always gets an address object, holding only the collections converted
            ' below.
            TMPdeviceData.Address = New v3.DataObjectV32.Device.CAddress

            If _DeviceData.Address IsNot Nothing Then

                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    TMPdeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    TMPdeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    TMPdeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' Authentication is built only when the source has one. Otherwise it stays as the new
            ' CDeviceData left it.
            If _DeviceData.Authentication IsNot Nothing Then
                TMPdeviceData.Authentication = New v3.DataObjectV32.Device.CAuthentication
                Dim BulkFunctionConvertUserSelect As Boolean = _AppOption.BulkFunctionConvertUserSelect
                ' Passing Nothing as dest makes ConvertItem create the setting. The flag arrives
                ' there as IsNeedTrack: a UserSelect track type becomes OnWithUserAuthentication
                ' when it is True and None when it is False. The source AuthSetting itself is not
                ' checked for Nothing.
                TMPdeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, BulkFunctionConvertUserSelect)
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    ' The whole app option is passed on, not just the flag, so the user conversion
                    ' reads its own options from it.
                    TMPdeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    TMPdeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If
            Return TMPdeviceData
        End Function
    End Class
End Namespace
