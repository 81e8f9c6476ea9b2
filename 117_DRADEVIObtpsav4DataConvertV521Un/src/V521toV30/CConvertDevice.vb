' Builds V30 device objects from V521 ones. DeviceToV30 copies the identifying fields.
' DataDataToV30 fills a new V30 device data object section by section, handing the address book
' and authentication parts to the per-type converters. It skips any section that is Nothing in the
' source. The app option supplies the user-selection flag and is also passed on to the user
' converter.
Namespace V521toV30


    Public Class CConvertDevice
        ''' <summary>
        ''' Returns a new V30 device with the firmware version, host address, MAC address, model
        ''' name, system name and system object ID copied across; no other fields are set here.
        ''' </summary>
        Public Shared Function DeviceToV30(ByVal _Device As v4.DataObjectV521.CDevice) As v3.DataObjectV30.CDevice
            Dim _DeviceV30 As New v3.DataObjectV30.CDevice
            _DeviceV30.FWVersion = _Device.FWVersion
            _DeviceV30.HostAddress = _Device.HostAddress
            _DeviceV30.MacAddress = _Device.MacAddress
            _DeviceV30.ModelName = _Device.ModelName
            _DeviceV30.SysName = _Device.SysName
            _DeviceV30.SysObjectId = _Device.SysObjectId
            Return _DeviceV30
        End Function

        ''' <summary>
        ''' デバイスデータをV521からV30に変換する。
        ''' </summary>
        ''' <remarks>Σ2.3〜3.0:削除
        ''' 　　　　　 Σ4.0:関係性を定義する
        ''' </remarks>
        Public Shared Function DataDataToV30(ByVal _DeviceData As v4.DataObjectV521.Device.CDeviceData, _
                                             ByVal _AppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                             ) As v3.DataObjectV30.Device.CDeviceData
            ' Created before the Try and filled section by section.
            Dim _DeviceDataV30 As New v3.DataObjectV30.Device.CDeviceData
            ' Set only when the source has authentication data, just before it is passed to the
            ' auth setting converter.
            Dim IsConvert As Boolean
            ' Any exception ends conversion early and is passed on to the caller; no partial
            ' object is returned.
            Try

                '--------------------------
                '　アドレス帳情報
                '--------------------------
                _DeviceDataV30.Address = New v3.DataObjectV30.Device.CAddress()

                ' The V30 address object always exists, but a missing address section, or any
                ' missing collection in it, leaves the matching V30 collection as the new CAddress
                ' holds it.
                If (_DeviceData.Address IsNot Nothing) Then
                    If (_DeviceData.Address.AbbrCollection IsNot Nothing) Then
                        _DeviceDataV30.Address.AbbrCollection = v4.DataConvertV521.UnityToUnity.V521toV30.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                    End If

                    If (_DeviceData.Address.GroupAbbrCollection IsNot Nothing) Then
                        _DeviceDataV30.Address.GroupAbbrCollection = v4.DataConvertV521.UnityToUnity.V521toV30.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                    End If

                    If (_DeviceData.Address.ProgramKeyCollection IsNot Nothing) Then
                        _DeviceDataV30.Address.ProgramKeyCollection = v4.DataConvertV521.UnityToUnity.V521toV30.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                    End If
                End If

                '--------------------------
                '　認証情報
                '--------------------------
                If (_DeviceData.Authentication IsNot Nothing) Then
                    ' The V30 authentication object is created only when the source has one;
                    ' otherwise the field stays as the new CDeviceData holds it.
                    _DeviceDataV30.Authentication = New v3.DataObjectV30.Device.CAuthentication()

                    'Σ2.3-3.0 変換オプションでの「ユーザー選択」か否かを取得
                    'Σ4.0以降のデータをΣ3.0以前へ変換したときに必要な情報
                    IsConvert = _AppOption.BulkFunctionConvertUserSelect

                    ' AuthSetting is converted without a null check, and Nothing is given as the
                    ' destination, so the value stored here is the converter's return value.
                    _DeviceDataV30.Authentication.AuthSetting = v4.DataConvertV521.UnityToUnity.V521toV30.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsConvert)

                    '■ ユーザー
                    If (_DeviceData.Authentication.UserCollection IsNot Nothing) Then
                        ' The whole app option goes to the user converter, not only the
                        ' user-selection flag.
                        _DeviceDataV30.Authentication.UserCollection = v4.DataConvertV521.UnityToUnity.V521toV30.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                    End If

                    '■ Σ3.0以前の定義に無い情報
                    If (_DeviceData.Authentication.TrackCollection IsNot Nothing) Then
                        _DeviceDataV30.Authentication.TrackCollection = v4.DataConvertV521.UnityToUnity.V521toV30.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                    End If

                End If
                Return _DeviceDataV30
            Catch ex As Exception
                ' Throw without an argument passes on the same exception with its original stack
                ' trace.
                Throw
            End Try
        End Function
    End Class
End Namespace
