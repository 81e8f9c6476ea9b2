Option Strict On
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V50toV30
    ''' <summary>
    ''' Convert the version 5.0 device data into the version 3.0 device data
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice

        ''' <summary>
        '''   Convert the version 5.0 device into the version 3.0 device
        ''' </summary>
        ''' <param name = "_Device">The device collection read from cache and sent to the client</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV30(ByVal _Device As v4.DataObjectV50.CDevice) As v3.DataObjectV30.CDevice
            '設定した値をコピーするためのコレクションを作成

            Dim e As New v3.DataObjectV30.CDevice()
            ' Only these six identity fields are carried into the 3.0 device. _Device must not be
            ' Nothing.
            e.FWVersion = _Device.FWVersion
            e.HostAddress = _Device.HostAddress
            e.MacAddress = _Device.MacAddress
            e.ModelName = _Device.ModelName
            e.SysName = _Device.SysName
            e.SysObjectId = _Device.SysObjectId
            Return e
        End Function

        ''' <summary>
        '''   Convert the version 5.0 device configuration into the version 3.0 device configuration
        ''' </summary>
        ''' <param name = "_DeviceData">The device configuration read from cache and sent to the client</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV30(ByVal _DeviceData As v4.DataObjectV50.Device.CDeviceData, ByVal _AppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v3.DataObjectV30.Device.CDeviceData
            '設定した値をコピーするためのコレクションを作成

            Dim e As New v3.DataObjectV30.Device.CDeviceData()
            Try
                ' Without authentication data the result is an empty 3.0 configuration with
                ' Authentication left unset.
                If Not _DeviceData.Authentication Is Nothing Then
                    e.Authentication = New v3.DataObjectV30.Device.CAuthentication()

                    ' The bulk user-select option becomes the third argument of the auth setting
                    ' conversion. _AppOption must not be Nothing once authentication data is
                    ' present.
                    Dim bCheckUserSelect As Boolean = _AppOption.BulkFunctionConvertUserSelect
                    e.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, bCheckUserSelect)

                    ' User and track collections are optional. A missing one stays unset in the
                    ' result rather than becoming an empty collection.
                    If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                        e.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                    End If

                    If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                        e.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                    End If
                End If
                ' If any step throws, the exception is passed on to the caller and no partial
                ' configuration is returned.
                Return e
            Catch ex As Exception
                Throw
            End Try
        End Function

    End Class
End Namespace
