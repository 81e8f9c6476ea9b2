' Converts a V66 device and its stored device data into the V52 forms. DeviceToV52 copies six
' identifying properties into a new V52 device. DataDataToV52 builds a new V52 device data object
' with an empty address and fills only those address collections present in the source. When
' authentication data exists, it converts the auth setting, users and tracks by delegating to the
' UserAuth converters and passing the application options. Neither method keeps state.
Imports DRADEVIO.bt.psa.v4.DataObjectV66
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV52
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth
Namespace V66toV52
    Public Class CConvertDevice

        ''' <summary>
        ''' CDevice(V66)をCDevice(V52)に変換する
        ''' </summary>
        ''' <param name="_Device">CDevice[IN]</param>
        ''' <returns>CDevice(V52)[OUT]</returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV52(ByVal _Device As DataObjectV66.CDevice) As DataObjectV52.CDevice
            ' A new V52 device is built on each call, and only these six properties are carried
            ' over.
            Dim _dev As New DataObjectV52.CDevice

            With _dev
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With

            Return _dev

        End Function

        ''' <summary>
        ''' CDeviceData(V66)をCDeviceData(V52)に変換する
        ''' </summary>
        ''' <param name="_DeviceData">CDeviceData[IN]</param>
        ''' <returns>CDeviceData(V52)[OUT]</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV52(ByVal _DeviceData As DataObjectV66.Device.CDeviceData, _
                                              ByVal _AppOption As CAppOption, _
                                              ByVal IsMonochrome As Boolean) _
                                              As DataObjectV52.Device.CDeviceData
            Dim _devData As New DataObjectV52.Device.CDeviceData

            ' Address is created even when the source has none, so the result's Address is never
            ' Nothing; each collection keeps the V52 constructor's value when its source
            ' collection is Nothing.
            _devData.Address = New DataObjectV52.Device.CAddress()
            If (Not _DeviceData.Address Is Nothing) Then
                If (Not _DeviceData.Address.AbbrCollection Is Nothing) Then
                    _devData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If (Not _DeviceData.Address.GroupAbbrCollection Is Nothing) Then
                    _devData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If (Not _DeviceData.Address.ProgramKeyCollection Is Nothing) Then
                    _devData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' Without source authentication data, the result's Authentication is left as the V52
            ' constructor sets it.
            If Not _DeviceData.Authentication Is Nothing Then
                _devData.Authentication = New DataObjectV52.Device.CAuthentication

                ' Nothing is passed as dest, so CAuthSetting.ConvertItem builds a new setting.
                ' BulkFunctionConvertUserSelect decides whether a UserSelect track type becomes
                ' OnWithUserAuthentication or None. The source AuthSetting is not checked for
                ' Nothing.
                With _devData.Authentication

                    '認証設定
                    .AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, _AppOption.BulkFunctionConvertUserSelect)

                    'ユーザ設定リスト
                    If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                        .UserCollection = UserAuth.CUser.CreateCollection( _
                            _DeviceData.Authentication.UserCollection, _AppOption)
                    End If

                    'トラック設定リスト
                    If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                        ' IsMonochrome is forwarded only to the track conversion.
                        .TrackCollection = UserAuth.CTrack.CreateCollection( _
                            _DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
                    End If

                End With

            End If

            Return _devData

        End Function
    End Class
End Namespace
