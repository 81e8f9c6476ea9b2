' Converts V50 device objects into V30 ones. DeviceToV30 copies the identifying fields into a new
' object. DataDataToV30 fills new V30 device data by handing the authentication setting, user
' collection and track collection to the UserAuth converters, and the application option decides
' how a UserSelect tracking type is mapped.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports V50Obj = DRADEVIO.bt.psa.v4.DataObjectV50
Imports V30Obj = DRADEVIO.bt.psa.v3.DataObjectV30

Namespace V50toV30
    Public Class CConvertDevice
        Public Shared Function DeviceToV30(ByVal _Device As V50Obj.CDevice) As V30Obj.CDevice
            Dim objDeviceData As New V30Obj.CDevice

            With objDeviceData
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With

            Return objDeviceData
        End Function

        Public Shared Function DataDataToV30(ByVal _DeviceData As V50Obj.Device.CDeviceData, ByVal _AppOption As CAppOption) As V30Obj.Device.CDeviceData
            Dim objDeviceData As New V30Obj.Device.CDeviceData
            ' Any exception is passed on to the caller, so no partial data is returned.
            Try

                With objDeviceData

                    If Not _DeviceData.Authentication Is Nothing Then
                        .Authentication = New V30Obj.Device.CAuthentication
                        Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
                        ' Passing Nothing makes ConvertItem create the setting, and its return
                        ' value is what gets stored. AuthSetting is read without a check, so it
                        ' must be set whenever Authentication is.
                        .Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)
                        ' The user and track collections are optional, and a missing one is simply
                        ' not assigned.
                        If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                            .Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                        End If
                        If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                            .Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                        End If
                    End If

                End With
                Return objDeviceData
            Catch ex As Exception
                ' A bare Throw rethrows the same exception with its original stack trace.
                Throw
            End Try
        End Function
    End Class
End Namespace
