' Converts v4 device objects into v3 ones. DeviceToV30 copies identity fields. DataDataToV30
' rebuilds only the authentication branch: it passes the settings to CAuthSetting.ConvertItem and
' the user and track lists to their CreateCollection helpers. The application option decides how a
' user-select tracking mode is resolved.
Imports DRADEVIO.bt.psa.v4.DataObjectV50

Namespace V50toV30
    Public Class CConvertDevice

		''' <summary>
		''' Copies six identity values; any other v3 field keeps the value the v3 constructor gives
		''' it.
		''' </summary>
		Public Shared Function DeviceToV30(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV50.CDevice) As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice
			Dim _dev As New DRADEVIO.bt.psa.v3.DataObjectV30.CDevice

            _dev.FWVersion = _Device.FWVersion
            _dev.HostAddress = _Device.HostAddress
            _dev.MacAddress = _Device.MacAddress
            _dev.ModelName = _Device.ModelName
            _dev.SysName = _Device.SysName
            _dev.SysObjectId = _Device.SysObjectId
			Return _dev
		End Function

		Public Shared Function DataDataToV30(ByVal _DeviceData As Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData
			Dim ret As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData
			Try

                ' With no authentication block, the result comes back otherwise empty.
                If Not _DeviceData.Authentication Is Nothing Then
                    ret.Authentication = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.CAuthentication
                    Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
                    ' Passing Nothing lets ConvertItem allocate the destination. The flag maps
                    ' UserSelect tracking to OnWithUserAuthentication when True and to None when
                    ' False.
                    ret.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)

                    If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                        ret.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                    End If
                    If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                        ret.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                    End If
                End If
            Catch ex As Exception
                ' Bare Throw rethrows with the original stack, so no partial result is returned to
                ' the caller.
                Throw

            End Try
            Return ret

		End Function

	End Class

End Namespace
