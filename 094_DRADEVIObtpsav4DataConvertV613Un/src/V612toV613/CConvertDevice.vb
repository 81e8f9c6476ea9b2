' Converts device data into V613 form. DevicetoV613 copies six identifying properties into a new
' device object. DataDatatoV613 builds a new device data object and converts the address
' collections and, when present, the authentication part. It delegates each piece to its converter
' class and passes the application option and the monochrome flag down to the user and track
' converters.
Imports DRADEVIO.BT.PSA.V4.DataObjectV613.Device

Namespace V612toV613

    Public Class CConvertDevice

        ''' <summary>
        ''' CDeviceコンバート
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        '''  <remarks></remarks>
        Public Shared Function DevicetoV613(ByVal _Device As DataObjectV613.CDevice) As DataObjectV613.CDevice

            ' Returns a new object rather than the argument, so later changes to the result leave
            ' the input untouched. _Device must not be Nothing.
            Return New DataObjectV613.CDevice() With {.FWVersion = _Device.FWVersion, _
                                                      .HostAddress = _Device.HostAddress, _
                                                      .MacAddress = _Device.MacAddress, _
                                                      .ModelName = _Device.ModelName, _
                                                      .SysName = _Device.SysName, _
                                                      .SysObjectId = _Device.SysObjectId}

        End Function

        ''' <summary>
        ''' CDeviceDataコンバート
        ''' </summary>
        ''' <param name="_DeviceData"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV613(ByVal _DeviceData As DataObjectV612.Device.CDeviceData, _
                                              ByVal _AppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV613.Device.CDeviceData

            Dim _V613DeviceData As New DataObjectV613.Device.CDeviceData

            '内部AddressBranchを削除

            'CAddress
            _V613DeviceData.Address = New CAddress

            ' The result always gets an Address, even when the source has none. Each of the three
            ' collections is converted only when the source one is non-Nothing; otherwise the new
            ' CAddress keeps its own value.
            If (_DeviceData.Address IsNot Nothing) Then

                'Abbrコレクション
                If (_DeviceData.Address.AbbrCollection IsNot Nothing) Then

                    _V613DeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)

                End If

                'GroupAbbrコレクション
                If (_DeviceData.Address.GroupAbbrCollection IsNot Nothing) Then

                    _V613DeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)

                End If

                'ProgramKeyコレクション
                If (_DeviceData.Address.ProgramKeyCollection IsNot Nothing) Then

                    _V613DeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)

                End If

            End If

            ' Ver12.0で追加
            'CAuthentication
            If (_DeviceData.Authentication IsNot Nothing) Then

                ' This part runs only when the source has authentication data. AuthSetting is
                ' converted with Nothing as target, so it is always a fresh object.
                ' BulkFunctionConvertUserSelect becomes IsNeedTrack: with True, a "UserSelect"
                ' track type becomes "OnWithUserAuthentication", and with False it becomes "None".
                ' _AppOption must not be Nothing here.
                _V613DeviceData.Authentication = New CAuthentication

                'デフォルト設定から持ってくる
                Dim IsConvertUserSelect As Boolean = _AppOption.BulkFunctionConvertUserSelect

                'CAuthSetting
                _V613DeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsConvertUserSelect)

                '所属ユーザーコレクション
                If (_DeviceData.Authentication.UserCollection IsNot Nothing) Then

                    ' Users receive both the application option and the monochrome flag; tracks
                    ' receive only the flag.
                    _V613DeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)

                End If

                'トラックコレクション
                If (_DeviceData.Authentication.TrackCollection IsNot Nothing) Then

                    _V613DeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)

                End If


            End If
            Return _V613DeviceData

        End Function

    End Class

End Namespace
