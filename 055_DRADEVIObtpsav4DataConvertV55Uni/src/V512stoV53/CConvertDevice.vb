' Converts a device record and its stored data from the V512s object model into the V53 model.
' DevicetoV53 copies the identifying fields of a device. DataDatatoV53 builds new address book and
' authentication sections, delegating each collection to the converter classes of the Address,
' UserAuth and Common namespaces imported here. The two application-level arguments are only
' forwarded: the app option goes to the user converter and the monochrome flag to the track
' converter.
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V512stoV53.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V512stoV53.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V512stoV53.Common

Namespace V512stoV53
    Public Class CConvertDevice

        '-------------------------------------------------------------------
        ' 機能: 変換 (CDevice)
        ' 引数: _Device：CDevice
        ' 戻値: CDevice
        '-------------------------------------------------------------------
        Public Overloads Shared Function DevicetoV53(ByVal _Device As DataObjectV512s.CDevice) As DataObjectV53.CDevice
            ' A fresh V53 device is always returned; only the six identity fields below are
            ' carried over, each copied as it is.
            Dim _DevicetoV53 As New DataObjectV53.CDevice

            _DevicetoV53.FWVersion = _Device.FWVersion
            _DevicetoV53.HostAddress = _Device.HostAddress
            _DevicetoV53.MacAddress = _Device.MacAddress
            _DevicetoV53.ModelName = _Device.ModelName
            _DevicetoV53.SysName = _Device.SysName
            _DevicetoV53.SysObjectId = _Device.SysObjectId

            Return _DevicetoV53
        End Function

        '-------------------------------------------------------------------
        ' 機能: 変換 (CDeviceData)
        ' 引数: _DeviceData：CDeviceData
        ' 戻値: CDeviceData
        '-------------------------------------------------------------------
        Public Overloads Shared Function DataDatatoV53(ByVal _DeviceData As DataObjectV512s.Device.CDeviceData, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV53.Device.CDeviceData
            Dim _DeviceDatatoV53 As New DataObjectV53.Device.CDeviceData

            ' The Address section is created even when the source has none, so the result always
            ' has a non-null Address whose collections are left as the new CAddress sets them for
            ' each part missing in the source.
            _DeviceDatatoV53.Address = New DataObjectV53.Device.CAddress
            If Not _DeviceData.Address Is Nothing Then
                '-----------------------------------------
                ' アドレス帳   
                ' ※本来クラス名を合わせるべきだが作成済みのものがあるので名称を合わせない
                '-----------------------------------------
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    _DeviceDatatoV53.Address.AbbrCollection = CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                '-----------------------------------------
                ' グループアドレス帳
                ' ※本来クラス名を合わせるべきだが作成済みのものがあるので名称を合わせない
                '-----------------------------------------
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    _DeviceDatatoV53.Address.GroupAbbrCollection = CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                '-----------------------------------------
                ' プログラムキー
                ' ※本来クラス名を合わせるべきだが作成済みのものがあるので名称を合わせない
                '-----------------------------------------
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    _DeviceDatatoV53.Address.ProgramKeyCollection = CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If
            '-----------------------------------------
            ' 認証
            '-----------------------------------------
            If Not _DeviceData.Authentication Is Nothing Then
                ' Unlike Address, the Authentication section is created only when the source has
                ' one; otherwise it is left as the new CDeviceData sets it. AuthSetting is then
                ' converted without a null check and with Nothing as destination, so
                ' CAuthSetting.ConvertItem builds a new object for it.
                _DeviceDatatoV53.Authentication = New DataObjectV53.Device.CAuthentication
                '----------------------------------
                ' 認証設定
                '----------------------------------
                _DeviceDatatoV53.Authentication.AuthSetting = CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                '---------------------------------
                ' ユーザー登録情報
                '---------------------------------
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    ' oAppOption is used only here, passed through to the user collection
                    ' conversion.
                    _DeviceDatatoV53.Authentication.UserCollection = CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
                End If
                '---------------------------------
                ' トラック情報
                '---------------------------------
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    ' IsMonochrome likewise reaches only the track collection conversion.
                    _DeviceDatatoV53.Authentication.TrackCollection = CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If

            Return _DeviceDatatoV53
        End Function

    End Class
End Namespace
