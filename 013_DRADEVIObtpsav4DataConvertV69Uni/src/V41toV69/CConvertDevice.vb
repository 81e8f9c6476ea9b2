' Converts V41 device objects into newly built V69 ones. DevicetoV69 copies a device's identifying
' fields. DataDatatoV69 assembles the address book and authentication data by handing each part to
' the Address and UserAuth converters. Neither method assigns anything into its input, and
' collections that are Nothing in the source are not converted.
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device
Imports DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V41toV69.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V41toV69.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Policy

Namespace V41toV69
    Public Class CConvertDevice

        '*******************************************************************************
        '　引数：[IN] _Device：デバイス設定情報
        '　戻値：変換後デバイス設定情報
        '*******************************************************************************
        Public Shared Function DevicetoV69(ByVal _Device As DataObjectV41.CDevice) As DataObjectV69.CDevice

            ' Only the six identifying fields below are carried over; every other member of the
            ' new object keeps the value its constructor gives it.
            Dim _ConvertDevice As New DataObjectV69.CDevice

            _ConvertDevice.FWVersion = _Device.FWVersion
            _ConvertDevice.HostAddress = _Device.HostAddress
            _ConvertDevice.MacAddress = _Device.MacAddress
            _ConvertDevice.ModelName = _Device.ModelName
            _ConvertDevice.SysName = _Device.SysName
            _ConvertDevice.SysObjectId = _Device.SysObjectId

            Return _ConvertDevice

        End Function

        '*******************************************************************************
        '　引数：[IN] _DeviceData：デバイス設定情報
        '　戻値：変換後デバイス設定情報
        '*******************************************************************************
        Public Shared Function DataDatatoV69(ByVal _DeviceData As DataObjectV41.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV69.Device.CDeviceData

            Dim _ConvertDeviceData As New DataObjectV69.Device.CDeviceData

            'Addressの設定
            _ConvertDeviceData.Address = New DataObjectV69.Device.CAddress
            ' Address is created before this test, so the result always has an Address even when
            ' the source has none. Each collection is converted only when present; otherwise it
            ' keeps whatever the new CAddress holds.
            If Not _DeviceData.Address Is Nothing Then

                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    '略名データは新規のオブジェクトへ型変換をしてコピー
                    _ConvertDeviceData.Address.AbbrCollection = DataConvertV69.UnityToUnity.V41toV69.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    '略名グループデータは新規のオブジェクトへ型変換をしてコピー
                    _ConvertDeviceData.Address.GroupAbbrCollection = DataConvertV69.UnityToUnity.V41toV69.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    '宛先データは新規のオブジェクトへ型変換をしてコピー
                    _ConvertDeviceData.Address.ProgramKeyCollection = DataConvertV69.UnityToUnity.V41toV69.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If

            End If

            'Authenticationの設定
            If Not _DeviceData.Authentication Is Nothing Then
                ' Unlike Address, Authentication is created only when the source has one, so a
                ' source without it leaves the result's Authentication unset here.
                _ConvertDeviceData.Authentication = New DataObjectV69.Device.CAuthentication

                ' AuthSetting is converted without a null test. The literal Nothing passed to the
                ' ByRef dest makes ConvertItem build a new object, which reaches this code only
                ' through its return value.
                _ConvertDeviceData.Authentication.AuthSetting = DataConvertV69.UnityToUnity.V41toV69.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    ' oAppOption is used only here, where it is handed to the user converter.
                    _ConvertDeviceData.Authentication.UserCollection = DataConvertV69.UnityToUnity.V41toV69.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
                End If

                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    _ConvertDeviceData.Authentication.TrackCollection = DataConvertV69.UnityToUnity.V41toV69.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If

            Return _ConvertDeviceData

        End Function

    End Class
End Namespace
