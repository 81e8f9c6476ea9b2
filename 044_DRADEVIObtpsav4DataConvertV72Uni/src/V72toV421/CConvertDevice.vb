' Entry point of the V72 to V421 device conversion. DeviceToV421 copies the device identity fields
' into a new object. DataDataToV421 builds a new device-data object and passes the address book
' and user-authentication parts to the per-type converters in the Address and UserAuth namespaces.
' Source parts that are Nothing are skipped, leaving the new object's defaults in place.
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV421
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth

Namespace V72toV421

    Public Class CConvertDevice

        ''' <summary>
        ''' Only these six identity fields are carried over; anything else on the V421 device keeps
        ''' its constructor default.
        ''' </summary>
        Public Shared Function DeviceToV421(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV72.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV421.CDevice

            Dim objDevice As New DRADEVIO.bt.psa.v4.DataObjectV421.CDevice
            objDevice.SysObjectId = _Device.SysObjectId
            objDevice.SysName = _Device.SysName
            objDevice.HostAddress = _Device.HostAddress
            objDevice.MacAddress = _Device.MacAddress
            objDevice.FWVersion = _Device.FWVersion
            objDevice.ModelName = _Device.ModelName

            Return objDevice
        End Function

        Public Shared Function DataDataToV421(ByVal _DeviceData As DataObjectV72.Device.CDeviceData, _
                                      ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV421.Device.CDeviceData

            Dim objDeviceData As New DataObjectV421.Device.CDeviceData

            With objDeviceData
                ' The address container is created even when the source has no address book, so
                ' the result always has a non-Nothing Address; each collection is set only when
                ' its source collection exists.
                .Address = New DataObjectV421.Device.CAddress
                'アドレス帳
                If _DeviceData.Address IsNot Nothing Then

                    'アドレス帳_短縮のコレクション
                    If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                        .Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                    End If

                    'アドレス帳_グループのコレクション
                    If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                        .Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                    End If

                    'アドレス帳_プログラムのコレクション
                    If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                        .Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                    End If

                End If

                'ユーザー認証
                If _DeviceData.Authentication IsNot Nothing Then

                    ' Authentication, in contrast, is created only when the source has it;
                    ' otherwise it is left unassigned.
                    .Authentication = New DataObjectV421.Device.CAuthentication

                    'ユーザー認証設定の変換
                    Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
                    ' AuthSetting is converted without a null check, so the source authentication
                    ' must carry one. Passing Nothing as dest makes the converter create a fresh
                    ' object, and the option flag decides how a UserSelect track type is mapped
                    ' there.
                    .Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)
                    'ユーザーコレクションの変換
                    If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                        ' The whole application option is passed here because the user converter
                        ' takes it directly, not just one flag.
                        .Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                    End If

                    'トラックコレクションの変換
                    If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                        .Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                    End If

                End If

            End With

            Return objDeviceData
        End Function
    End Class

End Namespace
