' Entry points for moving a V30 device and its data into V72 objects. DevicetoV72 copies the
' device's identity fields into a new V72 device. DataDatatoV72 builds device data section by
' section, delegating abbreviated addresses to CAbbr and authentication parts to the UserAuth
' converters, and skips any V30 section that is Nothing.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V30toV72
    ''' <summary>
    ''' V30→V72変換クラスです。
    ''' </summary>
    Public Class CConvertDevice

        ''' <summary>
        '''V30デバイス情報をV72へ変換します
        ''' </summary>
        Public Shared Function DevicetoV72(ByVal _Device As V3.DataObjectV30.CDevice) As DataObjectV72.CDevice

            Dim _DeviceV72 = New DataObjectV72.CDevice
            With _DeviceV72
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
            Return _DeviceV72

        End Function
        ''' <summary>
        '''V30デバイスデータ情報をV72へ変換します
        ''' </summary>
        Public Shared Function DataDatatoV72(ByVal source As V3.DataObjectV30.Device.CDeviceData, _
                                             ByVal oAppOption As CAppOption, _
                                             ByVal IsMonochrome As Boolean) As DataObjectV72.Device.CDeviceData

            Dim _DeviceDataV72 As New DataObjectV72.Device.CDeviceData

            '-------------------------------------------------------
            '短縮
            _DeviceDataV72.Address = New DataObjectV72.Device.CAddress
            ' The V72 address object is created in every case, but its abbreviation collection is
            ' filled only when both the V30 address and its collection exist.
            If source.Address Is Nothing = False AndAlso source.Address.AbbrCollection Is Nothing = False Then
                _DeviceDataV72.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If
            '-------------------------------------------------------
            '認証
            If source.Authentication Is Nothing = False Then
                ' Authentication stays unset when the source has none; otherwise AuthSetting is
                ' converted into a new object, and the user and track collections are converted
                ' only when present.
                _DeviceDataV72.Authentication = New DataObjectV72.Device.CAuthentication
                With _DeviceDataV72.Authentication
                    ' IsMonochrome is used only by the authentication-setting conversion, and
                    ' oAppOption only by the user conversion.
                    .AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing, IsMonochrome)

                    If source.Authentication.UserCollection Is Nothing = False Then
                        .UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                    End If

                    If source.Authentication.TrackCollection Is Nothing = False Then
                        .TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                    End If

                End With
            End If
            Return _DeviceDataV72

        End Function

    End Class
End Namespace
