' Builds V72 device objects. DevicetoV72 copies the six identity fields of a device into a new
' CDevice, and DataDatatoV72 converts V65 device data by handing each sub-part to its own
' converter class. The address book is always present in the result, even if empty, while
' authentication is created only when the source has it. The bulk user-select application option
' decides how a user-select track mode is translated, and the monochrome flag is passed on to the
' user and track converters.
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V65toV72.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V65toV72.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V65toV72.Address

Namespace V65toV72
Public Class CConvertDevice

    ''' <summary>
    ''' CDeviceからCDeviceへの変換処理
    ''' </summary>
    ''' <param name="_Device">変換元のCDevice</param>
    ''' <returns>変換後のCDevice</returns>
    ''' <remarks></remarks>
    Public Shared Function DevicetoV72(ByVal _Device As DataObjectV72.CDevice) As DataObjectV72.CDevice

        ' The result is a new object; the input device is only read.
        Dim _ConvertDevice As New DataObjectV72.CDevice()

        With _ConvertDevice
            .FWVersion = _Device.FWVersion              'バージョン情報
            .HostAddress = _Device.HostAddress          'IPアドレス
            .MacAddress = _Device.MacAddress            'Macアドレス
            .ModelName = _Device.ModelName              'モデル名
            .SysName = _Device.SysName                  'sysName
            .SysObjectId = _Device.SysObjectId          'sysObjectId
        End With

        Return _ConvertDevice
    End Function

    ''' <summary>
    ''' CDeviceDataからCDeviceDataへの変換処理
    ''' </summary>
    ''' <param name="_DeviceData">変換元のCDeviceData</param>
    ''' <returns>変換後のCDeviceData</returns>
    ''' <remarks></remarks>
    Public Shared Function DataDatatoV72(ByVal _DeviceData As DataObjectV65.Device.CDeviceData,
                                      ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption,
                                      ByVal IsMonochrome As Boolean) _
                            As DataObjectV72.Device.CDeviceData

        Dim _ConvertDeviceData As New DataObjectV72.Device.CDeviceData()
        '共通設定があればアドレス帳の変換を行う
        With _ConvertDeviceData
            ' Created unconditionally, so callers always get a non-Nothing Address even when the
            ' source has no address book or none of its lists.
            .Address = New DataObjectV72.Device.CAddress()
            ' Each list is converted only when present; a missing one leaves whatever the new
            ' CAddress holds by default.
            If Not _DeviceData.Address Is Nothing Then  'アドレス帳
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then                               '登録名称リスト
                    .Address.AbbrCollection = CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then                          '宛先グループリスト
                    .Address.GroupAbbrCollection = CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then                         'プログラムキーリスト
                    .Address.ProgramKeyCollection = CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            '認証設定 CAuthentication
            If Not _DeviceData.Authentication Is Nothing Then
                ' Built only when the source has authentication; AuthSetting is then converted
                ' with Nothing as dest, so ConvertItem creates the V72 object, and the user-select
                ' option is passed as IsNeedTrack.
                .Authentication = New DataObjectV72.Device.CAuthentication
                ' ユーザ選択変換の場合、V65ではONで使用するため変換後の項目も変更
                Dim IsNeedTrackUnity As Boolean = _AppOption.BulkFunctionConvertUserSelect

                ' 認証設定
                .Authentication.AuthSetting = CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrackUnity)

                ' ユーザー設定
                If (Not _DeviceData.Authentication.UserCollection Is Nothing) Then
                    ' Users get the full application options and the monochrome flag; a missing
                    ' source collection leaves the destination collection unassigned here.
                    .Authentication.UserCollection = CUser.CreateCollection(_DeviceData.Authentication.UserCollection,
                                                                        _AppOption, IsMonochrome)
                End If

                ' トラック設定
                If (Not _DeviceData.Authentication.TrackCollection Is Nothing) Then
                    ' The track converter receives only the monochrome flag, not the application
                    ' options.
                    .Authentication.TrackCollection = DataConvertV72.UnityToUnity.V65toV72.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If

            End If

        End With

        ' Authentication is not assigned on the result when the source has none, so callers must
        ' test it for Nothing.
        Return _ConvertDeviceData

    End Function

End Class
End Namespace
