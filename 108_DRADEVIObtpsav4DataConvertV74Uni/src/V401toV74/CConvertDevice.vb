' Builds V74 device objects from V401 ones. DevicetoV74 copies the device identity fields.
' DataDatatoV74 converts the address book and user-authentication data by passing each source
' collection that is present to the matching per-type converter under V401toV74. Source parts that
' are Nothing are skipped rather than converted.
Imports V401 = DRADEVIO.bt.psa.v4.DataObjectV401
Imports V74 = DRADEVIO.bt.psa.v4.DataObjectV74
Namespace V401toV74
    Public Class CConvertDevice

        Public Shared Function DevicetoV74(ByVal _Device As V401.CDevice) As V74.CDevice

            ' Only the six identity fields are carried over. Every other field of the new V74
            ' device keeps the value the new object starts with.
            Dim _NewDevice As New V74.CDevice

            With _NewDevice
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With

            Return _NewDevice

        End Function

        Public Shared Function DataDatatoV74(ByVal _DeviceData As V401.Device.CDeviceData, ByVal _AppOption As V2.Plugin.InterfaceDefine.AppOption.CAppOption) As V74.Device.CDeviceData

            Dim _Data As New V74.Device.CDeviceData
            'アドレス帳情報変換 ※アドレス帳の変更点で追加する項目がないため major update せずに 高速化
            _Data.Address = New V74.Device.CAddress
            ' The V74 Address object is created even when the source has none. Each of its
            ' collections is set only when the matching source collection is not Nothing.
            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    _Data.Address.AbbrCollection = V401toV74.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    _Data.Address.GroupAbbrCollection = V401toV74.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    _Data.Address.ProgramKeyCollection = V401toV74.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' Unlike Address, Authentication stays unset in the result when the source has no
            ' authentication data.
            If Not _DeviceData.Authentication Is Nothing Then

                'ユーザー認証情報
                _Data.Authentication = New V74.Device.CAuthentication
                ' Passing Nothing as the destination makes the converter build a new V74 auth
                ' setting.
                _Data.Authentication.AuthSetting = V401toV74.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    ' The application option is forwarded only to the user collection converter.
                    ' No other converter here receives it.
                    _Data.Authentication.UserCollection = V401toV74.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    _Data.Authentication.TrackCollection = V401toV74.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If

            End If

            Return _Data

        End Function

    End Class

End Namespace
