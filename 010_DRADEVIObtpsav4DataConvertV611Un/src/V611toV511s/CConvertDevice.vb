' Builds V511s device objects from V611 ones. Devicetov511s copies the identifying device fields
' into a new object. DataDatatov511s assembles the device data in two parts. The address book
' always gets a new container, and only the collections that exist in the source are converted.
' Authentication is produced only when the source has it. Its settings, users and track
' collections go to the UserAuth converters, and the application options decide how track and user
' data are handled.
Imports KSS = DRADEVIO.bt.psa.v4.DataObjectV511s
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V611toV511s.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V611toV511s.UserAuth
Namespace V611toV511s
    Public Class CConvertDevice

        ''' <summary>
        ''' Copies the version, host and MAC addresses, model name, system name and system object ID
        ''' into a new V511s device. Nothing else from the source device is carried over.
        ''' </summary>
        Public Shared Function Devicetov511s(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV611.CDevice) As KSS.CDevice

            Dim _DeviceV511s As New KSS.CDevice

            ' Device情報の設定
            _DeviceV511s.FWVersion = _Device.FWVersion
            _DeviceV511s.HostAddress = _Device.HostAddress
            _DeviceV511s.MacAddress = _Device.MacAddress
            _DeviceV511s.ModelName = _Device.ModelName
            _DeviceV511s.SysName = _Device.SysName
            _DeviceV511s.SysObjectId = _Device.SysObjectId

            ' A new object is returned on each call, and the source is left untouched.
            Return _DeviceV511s

        End Function

        Public Shared Function DataDatatov511s(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV611.Device.CDeviceData, _
                                                ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As KSS.Device.CDeviceData

            Dim _DeviceDataV511s As New KSS.Device.CDeviceData

            '//////////////////////////////////////////////////////////
            'アドレス帳のコンバート
            '//////////////////////////////////////////////////////////
            _DeviceDataV511s.Address = New KSS.Device.CAddress
            ' The address container is created even when the source has no address data, so the
            ' result's Address is never Nothing. Its collections then stay as the new object
            ' initialises them.
            With _DeviceDataV511s.Address
                If (Not IsNothing(_DeviceData.Address)) Then

                    '短縮の変換
                    If (Not IsNothing(_DeviceData.Address.AbbrCollection)) Then
                        ' Each collection is converted only when the source has it. A missing
                        ' source collection leaves the destination's default in place rather than
                        ' setting Nothing.
                        .AbbrCollection = CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                    End If

                    If (Not IsNothing(_DeviceData.Address.GroupAbbrCollection)) Then
                        .GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                    End If

                    If (Not IsNothing(_DeviceData.Address.ProgramKeyCollection)) Then
                        .ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                    End If


                End If
            End With

            '//////////////////////////////////////////////////////////
            'ユーザー管理のコンバート
            '//////////////////////////////////////////////////////////
            If (Not IsNothing(_DeviceData.Authentication)) Then
                ' Authentication is created only inside this branch, so the result keeps the
                ' constructor's value when the source has none.
                _DeviceDataV511s.Authentication = New KSS.Device.CAuthentication

                'ユーザー認証
                Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
                ' Passing Nothing as dest makes CAuthSetting.ConvertItem create a new settings
                ' object. IsNeedTrack decides how a "UserSelect" track type is resolved. The
                ' source AuthSetting is not checked for Nothing here.
                _DeviceDataV511s.Authentication.AuthSetting = _
                    DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V611toV511s.UserAuth.CAuthSetting.ConvertItem _
                    (_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)

                'ユーザーリスト
                If (Not IsNothing(_DeviceData.Authentication.UserCollection)) Then
                    ' The user converter receives the whole application option object, not just
                    ' the track flag.
                    _DeviceDataV511s.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V611toV511s.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If

                If (Not IsNothing(_DeviceData.Authentication.TrackCollection)) Then
                    ' Track entries are converted without any option and only when the source
                    ' collection exists.
                    _DeviceDataV511s.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V611toV511s.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If

            End If

            ' The address part is always filled, while the authentication part is filled only when
            ' the source had it.
            Return _DeviceDataV511s

        End Function

    End Class


End Namespace
