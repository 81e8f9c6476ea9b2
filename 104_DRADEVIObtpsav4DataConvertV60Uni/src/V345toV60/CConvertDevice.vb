' Converts device records from the V345 object model to V60. DevicetoV60 copies the identifying
' fields of a device into a new V60 device. DataDatatoV60 builds a new V60 device data object and
' hands the address book and authentication parts to the converters in the Address and UserAuth
' namespaces, skipping any source part that is Nothing. The application option and the monochrome
' flag are only passed on, to the user and track collection converters.
Namespace V345toV60
    Public Class CConvertDevice

        ''' <summary>
        ''' Returns a new object on each call, and only these six properties are carried over.
        ''' _Device must not be Nothing, because its fields are read directly.
        ''' </summary>
        Public Shared Function DevicetoV60(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV345.CDevice) _
                            As DRADEVIO.bt.psa.v4.DataObjectV60.CDevice

            Dim obj As New DRADEVIO.bt.psa.v4.DataObjectV60.CDevice
            obj.FWVersion = _Device.FWVersion
            obj.HostAddress = _Device.HostAddress
            obj.MacAddress = _Device.MacAddress
            obj.ModelName = _Device.ModelName
            obj.SysName = _Device.SysName
            obj.SysObjectId = _Device.SysObjectId

            Return obj

        End Function

        Public Shared Function DataDatatoV60(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV345.Device.CDeviceData, _
                                       ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                       ByVal IsMonochrome As Boolean) _
                        As DRADEVIO.bt.psa.v4.DataObjectV60.Device.CDeviceData

            '************************************************************
            'デバイスデータ変換
            '************************************************************
            Dim obj As New DRADEVIO.bt.psa.v4.DataObjectV60.Device.CDeviceData

            '***************************
            'アドレス帳
            '***************************
            obj.Address = New DataObjectV60.Device.CAddress

            ' Address is always created on the result, so a V60 address object exists even when
            ' the source has none. Each collection is converted only when it is present; otherwise
            ' it keeps its V60 default.
            If Not _DeviceData.Address Is Nothing Then

                'Abbrコレクション
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    obj.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                'グループAbbrコレクション
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    obj.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                'プログラムキー
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    obj.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If

            End If

            '***************************
            '認証割り当て
            '***************************
            If Not _DeviceData.Authentication Is Nothing Then

                ' Unlike Address, Authentication is only created when the source has one.
                ' Otherwise obj.Authentication is left as the V60 constructor set it.
                obj.Authentication = New DataObjectV60.Device.CAuthentication

                ' Passing Nothing makes ConvertItem create a fresh V60 auth setting. The source
                ' AuthSetting is not checked here, and ConvertItem reads it directly, so it must
                ' be non-null.
                obj.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, _
                                                                                   Nothing)

                'ユーザー
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    ' The application option is forwarded unchanged to the user collection
                    ' converter.
                    obj.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _
                                                                                        _AppOption)
                End If

                'トラック
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    ' IsMonochrome goes only to the track collection conversion and is not used
                    ' anywhere else in this method.
                    obj.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _
                                                                                          IsMonochrome)
                End If

            End If

            Return obj

        End Function

    End Class
End Namespace
