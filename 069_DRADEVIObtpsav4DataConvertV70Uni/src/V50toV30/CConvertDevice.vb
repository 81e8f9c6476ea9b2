' Converts V50 device records to V30. DeviceToV30 copies the device identity fields, and
' DataDataToV30 rebuilds the authentication part by calling the V50 to V30 auth setting, user and
' track converters.
Imports V50O = DRADEVIO.bt.psa.v4.DataObjectV50
Imports V30O = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Namespace V50toV30

    '*******************************************************************************
    '[Summary]
    '   oΉtH_̕ϊNXÖ
    '*******************************************************************************
    Public Class CConvertDevice
        '******************************************************************************
        '   This method changes information of present object
        '   and return it
        '******************************************************************************
        Public Shared Function DeviceToV30(_Device As V50O.CDevice) As V30O.CDevice
            ' Fields other than the six copied below keep whatever value the V30 device's
            ' constructor sets.
            Dim DeviceTmp As V30O.CDevice = New V30O.CDevice()

            With DeviceTmp
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
            Return DeviceTmp
        End Function

        Public Shared Function DataDataToV30(_DeviceData As V50O.Device.CDeviceData, _AppOption As AppOption.CAppOption) As V30O.Device.CDeviceData
            Dim DeviceDataTmp As V30O.Device.CDeviceData = New V30O.Device.CDeviceData()
            Try
                ' When the source has no authentication data, the returned device data is new and
                ' its Authentication is left unset.
                If _DeviceData.Authentication IsNot Nothing Then

                    DeviceDataTmp.Authentication = New V30O.Device.CAuthentication()

                    ' The bulk function conversion choice from the app option becomes the third
                    ' argument of the auth setting conversion. _AppOption is read only inside this
                    ' branch, so it may be Nothing when there is no authentication data.
                    Dim blnConvertFunctionSetting As Boolean = _
                                                                _AppOption.BulkFunctionConvertUserSelect
                    With DeviceDataTmp.Authentication
                        .AuthSetting = V50toV30.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, blnConvertFunctionSetting)

                        ' User and track collections are optional: a Nothing source collection
                        ' leaves the matching V30 property unset rather than giving it an empty
                        ' collection.
                        If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                            .UserCollection = V50toV30.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                        End If

                        If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                            .TrackCollection = V50toV30.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                        End If
                    End With
                End If
                ' Any exception is rethrown unchanged by the handler below, so a caller never
                ' receives partly converted data.
                Return DeviceDataTmp

            Catch ex As System.Exception
                'Error countermeasure for unknown device
                Throw
            End Try
            ' Not reached: a caught exception is rethrown so the caller sees the failed conversion.
            Return DeviceDataTmp

        End Function
    End Class


End Namespace
