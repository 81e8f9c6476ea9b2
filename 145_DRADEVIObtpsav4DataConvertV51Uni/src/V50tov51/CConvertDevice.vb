' Builds version 5.1 device objects from version 5.0 ones. DeviceTov51 copies the device's
' identifying fields into a new object. DataDataTov51 assembles the device data by handing
' address-book entries to the Address converters and authentication data to the UserAuth
' converters. Both functions return a newly created top-level object.
Imports System.Text
Imports V50 = DRADEVIO.bt.psa.v4.DataObjectV50
Imports V51 = DRADEVIO.bt.psa.v4.DataObjectV51
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption


Namespace V50tov51

    ' ================================================================================
    '
    '  契約機管理で使用するオブジェクトのコストバージョンアップ用クラス
    '
    ' ================================================================================
    Public Class CConvertDevice

        ' ================================================================================
        ''' <summary>
        '''    CDeviceをコンバートする
        ''' </summary>
        ''' <param name="_Device">変換元オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        ' ================================================================================
        Public Shared Function DeviceTov51(ByVal _Device As V50.CDevice) As V51.CDevice
            ' Only six identity fields are carried over: firmware version, host address, MAC
            ' address, model name, system name and object ID. Any other V51.CDevice property keeps
            ' whatever a new instance starts with.
            Dim _convDev As V51.CDevice

            'インスタンスの生成
            _convDev = New V51.CDevice

            With _convDev

                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId

            End With

            Return _convDev

        End Function

        ' ================================================================================
        ''' <summary>
        '''    CDeviceDataをコンバートする
        ''' </summary>
        ''' <param name="_DeviceData">変換元オブジェクト</param>
        ''' <param name="oAppOption">オプション判別オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        ' ================================================================================
        Public Shared Function DataDataTov51(ByVal _DeviceData As V50.Device.CDeviceData, ByVal oAppOption As CAppOption) As V51.Device.CDeviceData
            Dim _convData As V51.Device.CDeviceData

            'インスタンスの生成
            _convData = New V51.Device.CDeviceData

            ' The address container is created unconditionally, so the result always has an
            ' Address even when the source has none. Each of its three collections is converted
            ' only when the source collection exists; otherwise it keeps its initial value.
            _convData.Address = New V51.Device.CAddress
            If (_DeviceData.Address IsNot Nothing) Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    _convData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    _convData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    _convData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' Unlike Address, Authentication stays unset when the source has none. AuthSetting is
            ' converted with Nothing as the destination, so CAuthSetting.ConvertItem builds a
            ' fresh object, and the source AuthSetting must therefore be present.
            If _DeviceData.Authentication IsNot Nothing Then
                _convData.Authentication = New V51.Device.CAuthentication
                _convData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    ' Only the user conversion receives oAppOption; the address and track
                    ' conversions do not take it.
                    _convData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
                End If
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    _convData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If

            Return _convData
        End Function
    End Class
End Namespace
