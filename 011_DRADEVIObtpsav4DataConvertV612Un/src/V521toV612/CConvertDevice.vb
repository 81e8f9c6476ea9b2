' Builds V612 device objects from V521 ones. DevicetoV612 copies a device's identity fields.
' DataDatatoV612 assembles the device data by passing each address and authentication part to its
' converter (CAbbr, CGroupAbbr, CProgramKey, CAuthSetting, CUser, CTrack) and storing the result.
' Each part except AuthSetting is checked for Nothing first. A skipped part keeps whatever the
' V612 constructor supplied.
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V521toV612.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V521toV612.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin

Namespace V521toV612
    ''' <summary>
    ''' バージョン5usb以前のデバイスデータを6.1.2以降のデータへ変換する。
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice


        ''' <summary>
        ''' Unity5以前のデバイスを6.1.2のデバイスへ変換する。
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV612(ByVal _Device As DataObjectV521.CDevice) As DataObjectV612.CDevice
            ''変換元クラスのインスタンス初期化---------------------------------------------------------
            Dim returnDevice As New DataObjectV612.CDevice
            ''------------------------------------------------------------------------------------------

            ''各プロパティセット------------------------------------------------------------------------
            returnDevice.FWVersion = _Device.FWVersion
            ' _Device must not be Nothing. Only these six identity fields are copied; every other
            ' V612 device property keeps its constructor value.
            returnDevice.HostAddress = _Device.HostAddress
            returnDevice.MacAddress = _Device.MacAddress
            returnDevice.ModelName = _Device.ModelName
            returnDevice.SysName = _Device.SysName
            returnDevice.SysObjectId = _Device.SysObjectId
            ''-------------------------------------------------------------------------------------------

            Return returnDevice
        End Function


        ''' <summary>
        ''' Unit5以前の DeviceDataを6.1.2以降のDeviceDataに変換する
        ''' </summary>
        ''' <param name="_DeviceData"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV612(ByVal _DeviceData As DataObjectV521.Device.CDeviceData, _
                                              ByVal _AppOption As InterfaceDefine.AppOption.CAppOption, _
                                              ByVal IsMonochrome As Boolean) _
                                             As DataObjectV612.Device.CDeviceData

            ''変換元クラスのインスタンス初期化---------------------------------------------------------
            Dim returnDeviceData As New DataObjectV612.Device.CDeviceData
            ''------------------------------------------------------------------------------------------
            ''各プロパティ設定------------------------------------------------------------------------
            ''Address
            returnDeviceData.Address = New DataObjectV612.Device.CAddress
            ' The result always gets a new CAddress, even when the source has no Address, so
            ' returnDeviceData.Address is never left to the constructor. Its collections stay at
            ' the new CAddress's values unless the source supplies them.
            If _DeviceData.Address IsNot Nothing Then
                ''AbbrCollection
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    ' Each address collection is converted only when present in the source. An
                    ' absent one leaves the new CAddress's own value in place.
                    returnDeviceData.Address.AbbrCollection = CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                ''GroupAbbr
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    returnDeviceData.Address.GroupAbbrCollection = CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                ''ProgramKeyCollection
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    returnDeviceData.Address.ProgramKeyCollection = CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ''Authentication
            If _DeviceData.Authentication IsNot Nothing Then
                ' Unlike Address, Authentication is created only when the source has one;
                ' otherwise the result keeps the CDeviceData constructor's value. AuthSetting is
                ' then converted without a Nothing check, so a source Authentication must carry
                ' one. Passing Nothing as dest makes CAuthSetting.ConvertItem build a fresh
                ' object.
                returnDeviceData.Authentication = New DataObjectV612.Device.CAuthentication
                'AuthSetting
                returnDeviceData.Authentication.AuthSetting = CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                ''UserCollection
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    ' User conversion receives both the application options and the monochrome
                    ' flag.
                    returnDeviceData.Authentication.UserCollection = _
                        CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
                End If
                ''TrackCollection
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    ' Track conversion receives only the monochrome flag, not the application
                    ' options.
                    returnDeviceData.Authentication.TrackCollection = _
                        CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If
            ''-------------------------------------------------------------------------------------------

            Return returnDeviceData
        End Function

    End Class
End Namespace
