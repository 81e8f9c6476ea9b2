' Converts v4 (V50) device objects into v3 (V30) ones. DeviceToV30 copies the device identity
' fields. DataDataToV30 builds a new v3 device data object whose Authentication part is converted
' through the UserAuth converters.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device

Namespace V50toV30
    Public Class CConvertDevice

        Public Shared Function DeviceToV30(ByVal _Device As v4.DataObjectV50.CDevice) As v3.DataObjectV30.CDevice

            Return New v3.DataObjectV30.CDevice() _
                With {.FWVersion = _Device.FWVersion, _
                      .HostAddress = _Device.HostAddress, _
                      .MacAddress = _Device.MacAddress, _
                      .ModelName = _Device.ModelName, _
                      .SysName = _Device.SysName, _
                      .SysObjectId = _Device.SysObjectId}
        End Function

        ''' <summary>
        ''' Any exception is passed on to the caller, so no partly filled DeviceData is returned.
        ''' </summary>
        Public Shared Function DataDataToV30(ByVal _DeviceData As v4.DataObjectV50.Device.CDeviceData, ByVal _AppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v3.DataObjectV30.Device.CDeviceData
            ' Only Authentication is set here; a source without Authentication yields this new
            ' object with its other members left as constructed.
            Dim DeviceData As New v3.DataObjectV30.Device.CDeviceData

            Try
                '<Authentication>

                If Not _DeviceData.Authentication Is Nothing Then
                    DeviceData.Authentication = New v3.DataObjectV30.Device.CAuthentication

                    ' _AppOption is dereferenced here, so it must not be Nothing whenever
                    ' Authentication is present; its BulkFunctionConvertUserSelect flag becomes
                    ' the track flag for the AuthSetting conversion.
                    Dim blnNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect

                    DeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, blnNeedTrack)

                    ' User and track collections are converted only when present; a missing one
                    ' leaves the new Authentication's member as constructed.
                    If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                        DeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                    End If

                    If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                        DeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                    End If

                End If
                Return DeviceData

            Catch ex As Exception
                ' Throw without an argument rethrows the exception and keeps the original stack
                ' trace.
                Throw
            End Try

        End Function

    End Class
End Namespace
