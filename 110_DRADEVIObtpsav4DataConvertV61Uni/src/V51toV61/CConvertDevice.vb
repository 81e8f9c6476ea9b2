' Converts V51 device records into V61 ones. DevicetoV61 copies the device identity fields.
' DataDatatoV61 builds the device data by passing the address-book and authentication parts to the
' per-area converters in the V51toV61 Address and UserAuth namespaces. The app option and
' monochrome flag are passed through only to the user and track conversions, and nothing is shared
' between calls.
#Region " Options "
Option Strict On
Option Explicit On
Option Infer Off
#End Region
#Region " Imports宣言 "
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device
Imports DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V61
Imports DRADEVIO.bt.psa.v4.DataConvertV61.DataConvertInterface.UnityToUnity

#End Region

#Region " CConvertDevice "

Namespace V51toV61

'***********************************************************************
'| クラス名称    : V51⇒V61データコンバートクラス
'|                 デバイスデータコンバートクラス
'|
'| 機能          : V51⇒V61デバイスデータをコンバートする。
'|
'| 補足          : - 
'***********************************************************************
Public Class CConvertDevice

#Region " デバイスデータコンバート関数(ソースはV51) "

    '---------------------------------------------------------------------------------
    ' 機能      : V51装置情報クラスをV61装置情報クラスに変換
    '
    ' 返り値    : V61装置情報クラス
    '
    ' 機能説明  : 
    '
    ' 備考      : 
    '
    '---------------------------------------------------------------------------------
    Public Shared Function DevicetoV61(ByVal _Device As v4.DataObjectV51.CDevice) As v4.DataObjectV61.CDevice

        ' Only the six identity fields below are carried over. Anything else on the V61 device
        ' keeps the value a new instance has.
        Dim clsDevice As New v4.DataObjectV61.CDevice

        ''装置情報
        clsDevice.FWVersion = _Device.FWVersion
        clsDevice.HostAddress = _Device.HostAddress
        clsDevice.MacAddress = _Device.MacAddress
        clsDevice.ModelName = _Device.ModelName
        clsDevice.SysName = _Device.SysName
        clsDevice.SysObjectId = _Device.SysObjectId

        Return clsDevice

    End Function

    '---------------------------------------------------------------------------------
    ' 機能      : V51デバイスデータをV61デバイスデータクラスに変換
    '
    ' 返り値    : V61デバイスデータクラス
    '
    ' 機能説明  : 
    '
    ' 備考      : 
    '
    '---------------------------------------------------------------------------------
    Public Shared Function DataDatatoV61(ByVal _DeviceData As v4.DataObjectV51.Device.CDeviceData, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As CDeviceData

        ' The Address container is created even when the source has none, so the result always has
        ' an Address to read.
        Dim clsDeviceData As New CDeviceData

        ' アドレス帳情報

        'アドレス帳情報の追加
        clsDeviceData.Address = New v4.DataObjectV61.Device.CAddress

        ' Each address collection is converted only when it is present. A missing one is left as
        ' the new CAddress holds it.
        If Not _DeviceData.Address Is Nothing Then
            ' アドレス帳

            If Not _DeviceData.Address.AbbrCollection Is Nothing Then clsDeviceData.Address.AbbrCollection = v4.DataConvertV61.UnityToUnity.V51toV61.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)

            ' グループアドレス帳

            If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then clsDeviceData.Address.GroupAbbrCollection = v4.DataConvertV61.UnityToUnity.V51toV61.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)

            ' プログラムキー情報

            If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then clsDeviceData.Address.ProgramKeyCollection = v4.DataConvertV61.UnityToUnity.V51toV61.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)

        End If

        ' Authentication is created only when the source has one. Otherwise the result's
        ' Authentication is not assigned here.
        If Not _DeviceData.Authentication Is Nothing Then
            clsDeviceData.Authentication = New CAuthentication

            With clsDeviceData.Authentication

                ' Passing Nothing makes ConvertItem create a fresh V61 setting. The source
                ' AuthSetting is not checked here, and ConvertItem dereferences it, so it must be
                ' non-Nothing.
                .AuthSetting = v4.DataConvertV61.UnityToUnity.V51toV61.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

                If (Not (_DeviceData.Authentication.UserCollection Is Nothing)) Then
                    ' Users receive both the app option and the monochrome flag, while tracks
                    ' receive only the flag.
                    .UserCollection = v4.DataConvertV61.UnityToUnity.V51toV61.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption, IsMonochrome)
                End If

                If (Not (_DeviceData.Authentication.TrackCollection Is Nothing)) Then
                    .TrackCollection = v4.DataConvertV61.UnityToUnity.V51toV61.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End With

        End If
        Return clsDeviceData
    End Function

#End Region


End Class

#End Region

End Namespace
