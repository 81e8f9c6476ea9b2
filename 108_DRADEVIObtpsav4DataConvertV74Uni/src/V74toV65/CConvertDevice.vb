' Converts V74 device objects into new V65 ones. DevicetoV65 copies a device's identity fields.
' DataDatatoV65 builds V65 device data by handing the address-book and authentication parts to
' per-type converters, passing on the application options and the monochrome flag they take.
' Source sub-collections that are Nothing are skipped and keep whatever the new V65 object starts
' with.
Option Strict On
Namespace V74toV65
    Public Class CConvertDevice
		''' <summary>
		''' Only these six identity fields are copied; every other member of the result keeps its
		''' constructor value.
		''' </summary>
		Public Shared Function DevicetoV65(ByVal _Device As DataObjectV74.CDevice) As DataObjectV65.CDevice
			Dim DeviceV65 As New DataObjectV65.CDevice

			DeviceV65.FWVersion = _Device.FWVersion
			DeviceV65.HostAddress = _Device.HostAddress
			DeviceV65.MacAddress = _Device.MacAddress
			DeviceV65.ModelName = _Device.ModelName
			DeviceV65.SysName = _Device.SysName
			DeviceV65.SysObjectId = _Device.SysObjectId

			Return DeviceV65
		End Function

        Public Shared Function DataDatatoV65(
            ByVal _DeviceData As DataObjectV74.Device.CDeviceData, _
            ByVal _AppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
            ByVal IsMonochrome As Boolean
        ) As DataObjectV65.Device.CDeviceData
            Dim DeviceDataV65 As New DataObjectV65.Device.CDeviceData

            ' Address is always created, even when the source has none, so the result always
            ' carries a non-null Address. Its collections are filled only where the matching
            ' source collection exists.
            DeviceDataV65.Address = New DataObjectV65.Device.CAddress
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    DeviceDataV65.Address.AbbrCollection = UnityToUnity.V74toV65.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    DeviceDataV65.Address.GroupAbbrCollection = UnityToUnity.V74toV65.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    DeviceDataV65.Address.ProgramKeyCollection = UnityToUnity.V74toV65.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            '// Add 4.1(1.42) for Synchronization From 7500i
            If _DeviceData.Authentication IsNot Nothing Then
                ' Authentication is created only when the source has one; otherwise the result
                ' keeps the V65 constructor's value.
                DeviceDataV65.Authentication = New DataObjectV65.Device.CAuthentication
                ' The user-select option becomes IsNeedTrack for the auth-setting conversion.
                ' Nothing is passed as dest, so the result comes from the returned value, which is
                ' assigned here.
                Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
                DeviceDataV65.Authentication.AuthSetting = UnityToUnity.V74toV65.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)

                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    DeviceDataV65.Authentication.UserCollection = UnityToUnity.V74toV65.UserAuth.CUser.CreateCollection(
                            _DeviceData.Authentication.UserCollection _
                            , _AppOption
                        )
                End If

                ' Unlike the user converter, the track converter also receives IsMonochrome.
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    '// V5.355 Modified
                    DeviceDataV65.Authentication.TrackCollection = UnityToUnity.V74toV65.UserAuth.CTrack.CreateCollection(
                        _DeviceData.Authentication.TrackCollection _
                        , _AppOption _
                        , IsMonochrome _
                        )
                    '// _V5.355 Modified
                End If
            End If

            Return DeviceDataV65
        End Function
    End Class
End Namespace
