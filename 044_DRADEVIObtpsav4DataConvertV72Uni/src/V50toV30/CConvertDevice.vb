' Converts a V50 device and its device data to the V30 data objects, handing the authentication
' parts to the V50 to V30 user-auth converters.
Imports DRADEVIO.bt.psa.v3

Namespace V50toV30
    Public Class CConvertDevice

        ''' <summary>
        ''' Copies only the six identifying fields into a new V30 device. Nothing else from the V50
        ''' device is carried over.
        ''' </summary>
        Public Shared Function DeviceToV30(ByVal _Device As DataObjectV50.CDevice) As DataObjectV30.CDevice
            Return New DataObjectV30.CDevice With _
                            {.FWVersion = _Device.FWVersion, .HostAddress = _Device.HostAddress, .MacAddress = _Device.MacAddress, .ModelName = _Device.ModelName, .SysName = _Device.SysName, .SysObjectId = _Device.SysObjectId}
        End Function

        ''' <summary>
        ''' Only the authentication part is converted. If it is Nothing, the result is a new V30
        ''' device data object whose Authentication keeps its default. The user and track
        ''' collections are converted only when present. BulkFunctionConvertUserSelect goes in the
        ''' flag slot that the V50 to V20 path fills with IsNeedTrack.
        ''' </summary>
        Public Shared Function DataDataToV30(ByVal _DeviceData As DataObjectV50.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV30.Device.CDeviceData
            Dim _RetDeviceData As New DataObjectV30.Device.CDeviceData
            ' Any exception, including a Nothing _AppOption or AuthSetting, is passed on to the
            ' caller, so no partly filled object is returned.
            Try
                If _DeviceData.Authentication IsNot Nothing Then
                    _RetDeviceData.Authentication = New DataObjectV30.Device.CAuthentication
                    With _RetDeviceData.Authentication
                        .AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V50toV30.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, _AppOption.BulkFunctionConvertUserSelect)
                        If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                            .UserCollection = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V50toV30.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                        End If
                        If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                            .TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V50toV30.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                        End If

                    End With
                End If
            Catch ex As Exception
                Throw
            End Try
            Return _RetDeviceData
        End Function

    End Class
End Namespace
