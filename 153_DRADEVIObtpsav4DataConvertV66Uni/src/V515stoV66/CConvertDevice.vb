' Turns a 5.1.5 device and its device data into 6.6 objects. DevicetoV66 copies the device's
' identifying fields into a new object. DataDatatoV66 builds a new data object and passes each
' part that is present to its converter: address entries, groups and program keys go to the
' Address classes, and the authentication setting, users and restriction cards go to the UserAuth
' classes. The two extra arguments are only forwarded. The application option reaches the user
' conversion, and the monochrome flag reaches the card conversion.
Namespace V515stoV66
'-----------------------------------------------------------------------------
' クラス名 : CConvertDevice
'
' 機能.
'   旧バージョンからのデータの変換を行います.
'   変換元はUnityのバージョン5.1.5-〇です.
'
' 備考.
'
' 構文.
' Public Class CConvertDevice
'-----------------------------------------------------------------------------
Public Class CConvertDevice

#Region "CDevice"
    '-----------------------------------------------------------------------------
    ' 関数名 : DevicetoV66
    '
    ' 機能.
    '   デバイス情報を変換する.
    '
    '-----------------------------------------------------------------------------
    '@param[in]  _Device     変換対象のデータオブジェクト
    '@return 変換後の設定値
    '-----------------------------------------------------------------------------
    Public Overloads Shared Function DevicetoV66(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV515s.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV66.CDevice
        ' Only these six identity fields are carried over; everything else in the new device keeps
        ' its constructor defaults.
        Dim devicedest As DRADEVIO.bt.psa.v4.DataObjectV66.CDevice = New DRADEVIO.bt.psa.v4.DataObjectV66.CDevice

        devicedest.FWVersion = _Device.FWVersion
        devicedest.HostAddress = _Device.HostAddress
        devicedest.MacAddress = _Device.MacAddress
        devicedest.ModelName = _Device.ModelName
        devicedest.SysName = _Device.SysName
        devicedest.SysObjectId = _Device.SysObjectId

        Return devicedest
    End Function
#End Region


#Region "Data"
    '-----------------------------------------------------------------------------
    ' 関数名 : DataDatatoV66
    '
    ' 機能.
    '   デバイスデータ情報を変換する.
    '
    '-----------------------------------------------------------------------------
    '@param[in]  _DeviceData     変換対象のデータオブジェクト
    '@return 変換後の設定値
    '-----------------------------------------------------------------------------
    Public Overloads Shared Function DataDatatoV66(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.CDeviceData, _
                                                   ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                                   ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.CDeviceData
        Dim DeviceDatadest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.CDeviceData = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.CDeviceData

        '-----------------------------------------------------------------------
        ' アドレス帳情報
        '-----------------------------------------------------------------------
        DeviceDatadest.Address = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.CAddress
        ' Address is created even when the source has none, so the result always carries an
        ' address object. Each collection is converted only when it is present; otherwise it stays
        ' as the new CAddress holds it.
        If _DeviceData.Address IsNot Nothing Then
            '宛先
            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                DeviceDatadest.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If

            'グループ
            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                DeviceDatadest.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If

            'プログラムキー
            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                DeviceDatadest.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        '-----------------------------------------------------------------------
        ' 認証情報
        '-----------------------------------------------------------------------
        If _DeviceData.Authentication IsNot Nothing Then
            ' Unlike Address, Authentication is created only when the source has it. Otherwise the
            ' result's Authentication is whatever the new CDeviceData holds by default.
            DeviceDatadest.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.CAuthentication
            ' Passing Nothing as the destination makes CAuthSetting.ConvertItem allocate a fresh
            ' 6.6 setting and return it.
            DeviceDatadest.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
            '利用者
            If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                ' The application option is used only by the user conversion.
                DeviceDatadest.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
            End If

            '制限カード
            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                ' The monochrome flag is used only by the card conversion.
                DeviceDatadest.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
            End If
        End If

        ' For example, a source whose Address and Authentication are both Nothing gives a result
        ' with a newly created, unfilled Address and no converted authentication data.
        Return DeviceDatadest
    End Function
#End Region


End Class
End Namespace
