' Builds V30 device objects from V53 ones. DeviceToV30 copies the six identity fields of a device.
' DataDataToV30 assembles the address book and authentication sections, handing each collection to
' the converters in the Address and UserAuth namespaces and skipping any part the source leaves as
' Nothing. The two functions share no state and can be called in either order.
Imports DRADEVIO.bt.psa.v3

Namespace V53toV30

    Public Class CConvertDevice

        ''' <summary>
        ''' Each call returns a new object. _Device must not be Nothing.
        ''' </summary>
        Public Shared Function DeviceToV30(ByVal _Device As DataObjectV53.CDevice) As DataObjectV30.CDevice

            Dim _Value As New DataObjectV30.CDevice

            '>>一般情報取得
            _Value.FWVersion = _Device.FWVersion
            _Value.HostAddress = _Device.HostAddress
            _Value.MacAddress = _Device.MacAddress
            _Value.ModelName = _Device.ModelName
            _Value.SysName = _Device.SysName
            _Value.SysObjectId = _Device.SysObjectId
            '<<

            Return _Value

        End Function

        ''' <summary>
        ''' _DeviceData must not be Nothing. _AppOption is read only when an Authentication section
        ''' exists, and it is then also handed to the user collection converter.
        ''' </summary>
        Public Shared Function DataDataToV30(ByVal _DeviceData As DataObjectV53.Device.CDeviceData, _
                                             ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                As DataObjectV30.Device.CDeviceData

            ' Filled step by step. If a step throws, the exception is passed on to the caller.
            Dim _Value As New DataObjectV30.Device.CDeviceData

            ' The Catch rethrows with a bare Throw, which keeps the original stack trace; a partly
            ' filled result is never returned.
            Try
                '>>アドレスブック
                _Value.Address = New DataObjectV30.Device.CAddress
                ' The address container is created before this check, so the result always carries
                ' an Address. When the source has none, its collections stay at whatever a new
                ' CAddress holds.
                If _DeviceData.Address IsNot Nothing Then    'Nothingで変換されることがある
                    '>>アドレス
                    If _DeviceData.Address.AbbrCollection IsNot Nothing Then    'Nothingで変換されることがある
                        _Value.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                    End If
                    '<<
                    '>>グループ
                    If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then    'Nothingで変換されることがある
                        _Value.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                    End If
                    '<<
                    '>>プログラム
                    If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then    'Nothingで変換されることがある
                        _Value.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                    End If
                    '<<
                End If
                '<<
                '>>認証
                If _DeviceData.Authentication IsNot Nothing Then    'Nothingで変換されることがある
                    _Value.Authentication = New DataObjectV30.Device.CAuthentication
                    ' This option decides how a "UserSelect" track type is mapped inside
                    ' CAuthSetting.ConvertItem: "OnWithUserAuthentication" when it is true, "None"
                    ' when it is false.
                    Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
                    ' Passing Nothing as the ByRef dest makes ConvertItem create a fresh setting.
                    ' AuthSetting itself is not checked, so it must be present whenever
                    ' Authentication is.
                    _Value.Authentication.AuthSetting = V53toV30.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)
                    If _DeviceData.Authentication.UserCollection IsNot Nothing Then    'Nothingで変換されることがある
                        _Value.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                    End If

                    If _DeviceData.Authentication.TrackCollection IsNot Nothing Then    'Nothingで変換されることがある
                        _Value.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                    End If

                End If
                '<<

                Return _Value

            Catch ex As Exception
                ' Any exception stops the conversion and is passed on to the caller.
                Throw
            End Try

        End Function

    End Class


End Namespace
