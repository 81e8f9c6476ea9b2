' Turns a V72 device record and its device data into V512s objects. Devicetov512s copies the
' device identity fields. DataDatatov512s builds the address book and authentication parts by
' handing each collection to its converter under DataConvertV72.UnityToUnity.V72toV512s. It also
' reads one application option that decides how a user-selected tracking mode is resolved.
Namespace V72toV512s
    Public Class CConvertDevice
        Public Shared Function Devicetov512s(_Device As DataObjectV72.CDevice) As DataObjectV512s.CDevice
            ' Builds a new device with six identity fields copied; every other V512s device member
            ' keeps what the constructor gives it.
            Dim cDev As New DataObjectV512s.CDevice With {.FWVersion = _Device.FWVersion, .HostAddress = _Device.HostAddress, .MacAddress = _Device.MacAddress, .ModelName = _Device.ModelName, .SysName = _Device.SysName,
                                                               .SysObjectId = _Device.SysObjectId}
            Return cDev
        End Function

        Public Shared Function DataDatatov512s(_DeviceData As DataObjectV72.Device.CDeviceData, _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV512s.Device.CDeviceData
            ' The address container is created even when the source has none, so the result always
            ' carries an Address; collections whose source is null stay unset.
            Dim cDevData As New DataObjectV512s.Device.CDeviceData
            '9.アドレス帳データ
            cDevData.Address = New DataObjectV512s.Device.CAddress

            '初期データ以外の場合にコピー(現状、3つしか入っていない為、新規に入る値がある場合、修正が必要)
            If _DeviceData.Address IsNot Nothing Then

                '[001]アドレスデータ
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    cDevData.Address.AbbrCollection = DataConvertV72.UnityToUnity.V72toV512s.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                '[002]グループデータ
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    cDevData.Address.GroupAbbrCollection = DataConvertV72.UnityToUnity.V72toV512s.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                '[003]プログラムダイヤルデータ
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    cDevData.Address.ProgramKeyCollection = DataConvertV72.UnityToUnity.V72toV512s.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If
            '27.認証データ
            If _DeviceData.Authentication IsNot Nothing Then
                ' Authentication is created only when the source has it. AuthSetting is then
                ' converted without a check, so it must be present whenever Authentication is.
                cDevData.Authentication = New DataObjectV512s.Device.CAuthentication
                '[001]認証基本設定データ
                Dim convertTo50 As Boolean = _AppOption.BulkFunctionConvertUserSelect
                ' Passing Nothing as dest makes ConvertItem create a fresh setting. The option
                ' value becomes its IsNeedTrack flag, which turns a UserSelect track type into
                ' OnWithUserAuthentication when True and into None when False.
                cDevData.Authentication.AuthSetting = DataConvertV72.UnityToUnity.V72toV512s.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, convertTo50)

                'パブリックユーザーデータ
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    ' Of the converters called here, only the user converter also receives the
                    ' whole app option.
                    cDevData.Authentication.UserCollection = DataConvertV72.UnityToUnity.V72toV512s.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If

                'トラックデータ
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    cDevData.Authentication.TrackCollection = DataConvertV72.UnityToUnity.V72toV512s.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If
            Return cDevData
        End Function
    End Class
End Namespace
