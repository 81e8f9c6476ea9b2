' Converts a device record and its settings data from the V512s object model to the V5211 model.
' Devicetov5211 copies the device's identity fields. DataDatatov5211 rebuilds the address book and
' authentication parts by handing each collection to the per-type converters in the Address and
' UserAuth namespaces. It passes the application option on to the user conversion and the
' monochrome flag on to the track conversion. Both methods return newly created objects.
Imports System.Text

Namespace V512stov5211
''' -----------------------------------------------------------------------------
''' Project	 : 4.1.0系 変換
''' Class	 : CConvertDevice
''' -----------------------------------------------------------------------------
Public Class CConvertDevice
    ''' --------------------------------------------------------------------------
    ''' <summary>
    '''   変換クラス(CDevice)(バックアップ履歴を除く)
    ''' </summary>
    ''' --------------------------------------------------------------------------
    Public Shared Function Devicetov5211(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV512s.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV5211.CDevice
        ' Only the six identity fields below are carried over, and any other member of the new
        ' CDevice stays at its default. _Device must not be Nothing.
        Dim _tmpDevice As New DRADEVIO.bt.psa.v4.DataObjectV5211.CDevice

        _tmpDevice.FWVersion = _Device.FWVersion
        _tmpDevice.HostAddress = _Device.HostAddress
        _tmpDevice.MacAddress = _Device.MacAddress
        _tmpDevice.ModelName = _Device.ModelName
        _tmpDevice.SysName = _Device.SysName
        _tmpDevice.SysObjectId = _Device.SysObjectId

        Return _tmpDevice

    End Function

    ''' --------------------------------------------------------------------------
    ''' <summary>
    '''   デバイス設定データ変換データ(CDeviceData)(バックアップ履歴を除く)
    ''' </summary>
    ''' <param name="_DeviceData">変換元デバイスデータ</param>
    ''' <param name="oAppOption">アプリケーションオプション</param>
    ''' <returns>変換後デバイスデータオブジェクト</returns>
    ''' --------------------------------------------------------------------------
    Public Shared Function DataDatatov5211(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.CDeviceData
        Dim _tmpDeviceData As New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.CDeviceData


        '------- アドレス帳関連
        _tmpDeviceData.Address = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.CAddress

        ' Each collection is converted only when it is present. A missing one is left unset in the
        ' result rather than replaced by an empty collection.
        If _DeviceData.Address IsNot Nothing Then

            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                _tmpDeviceData.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V512stov5211.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If

            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                _tmpDeviceData.Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V512stov5211.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            ' ADD 2013/09/10 データのバックアップ・リストア (FeliCa対応) ---------->>>>>
            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                _tmpDeviceData.Address.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V512stov5211.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
            'ADD 2013/09/10 データのバックアップ・リストア (FeliCa対応) ------------<<<<<

        End If

        '--------- 認証関連
        If _DeviceData.Authentication IsNot Nothing Then
            ' Unlike Address, Authentication is created only when the source has one, so callers
            ' must allow a Nothing Authentication in the result.
            _tmpDeviceData.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.CAuthentication

            ' Passing Nothing as dest makes ConvertItem allocate a fresh CAuthSetting and return
            ' it. AuthSetting is read directly here, so the source Authentication is expected to
            ' carry one.
            _tmpDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
            If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                _tmpDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
            End If
            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                ' The monochrome flag goes only to the track conversion, and oAppOption goes only
                ' to the user conversion above.
                _tmpDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
            End If
        End If

        Return _tmpDeviceData

    End Function

End Class
End Namespace
