' Builds V53 device objects from V32 ones. DevicetoV53 copies six identification fields into a new
' device object. DataDatatoV53 assembles a new device-data object by passing each part to its own
' converter: address abbreviations, the authentication setting, users (which also get the
' application option) and tracks. Each call returns a newly created object.
Option Strict Off
Option Explicit On
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine
Imports v4_DataObjectV53 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports v3_DataObjectV32 = DRADEVIO.bt.psa.v3.DataObjectV32
Imports v2_InterfaceDefine = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports v4_BackupV53 = DRADEVIO.bt.psa.v4.BackupV53
Imports v3_BackupV32 = DRADEVIO.bt.psa.v3.BackupV32
Imports v4_DataConvertV60 = DRADEVIO.bt.psa.v4.DataConvertV60



Namespace V32toV53


    ''' <summary>
    ''' デバイス情報をV32からV53へ変換する
    ''' </summary>
    Public Class CConvertDevice

        ''' <summary>
        ''' デバイス情報をV53へコピーする
        ''' </summary>
        ''' <param name="_Device">V32デバイス情報</param>
        ''' <returns>V53デバイス情報</returns>
        Public Shared Function DevicetoV53(ByVal _Device As v3_DataObjectV32.CDevice) As v4_DataObjectV53.CDevice

            ' A new target is created on each call, and the six fields below are assigned one to
            ' one with no conversion.
            Dim nDevice As New v4_DataObjectV53.CDevice

            nDevice.FWVersion = _Device.FWVersion
            nDevice.HostAddress = _Device.HostAddress
            nDevice.MacAddress = _Device.MacAddress
            nDevice.ModelName = _Device.ModelName
            nDevice.SysName = _Device.SysName
            nDevice.SysObjectId = _Device.SysObjectId

            Return nDevice

        End Function

        ''' <summary>
        ''' デバイス設定値をV53へコピーする
        ''' </summary>
        ''' <param name="source">V32データオブジェクト</param>
        ''' <param name="oAppOption">アプリケーションオプション</param>
        ''' <returns>V53データオブジェクト</returns>
        Public Shared Function DataDatatoV53(ByVal source As v3_DataObjectV32.Device.CDeviceData, ByVal oAppOption As v2_InterfaceDefine.AppOption.CAppOption) As v4_DataObjectV53.Device.CDeviceData

            Dim objTarget As New v4_DataObjectV53.Device.CDeviceData

            'Address
            objTarget.Address = New v4_DataObjectV53.Device.CAddress
            ' Address is created before this check, so the result has an Address even when the
            ' source has none. In that case its AbbrCollection keeps whatever the new object
            ' starts with.
            If source.Address IsNot Nothing Then

                'AbbrCollection
                If source.Address.AbbrCollection IsNot Nothing Then
                    objTarget.Address.AbbrCollection = UnityToUnity.V32toV53.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If

            End If


            'Authentication
            If source.Authentication IsNot Nothing Then

                ' Unlike Address, Authentication is created only when the source has one, so a
                ' source without it gives a result whose Authentication stays Nothing. AuthSetting
                ' is converted with a Nothing target, which makes ConvertItem create a new
                ' setting. ConvertItem reads the source setting's members directly, so that
                ' setting must be present.
                objTarget.Authentication = New v4_DataObjectV53.Device.CAuthentication

                'AuthSetting
                objTarget.Authentication.AuthSetting = v4_DataConvertV60.UnityToUnity.V32toV53.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)

                'UserCollection
                If source.Authentication.UserCollection IsNot Nothing Then
                    ' Only the user conversion receives oAppOption. The user and track collections
                    ' are each left unset when the source collection is Nothing.
                    objTarget.Authentication.UserCollection = UnityToUnity.V32toV53.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If

                'TrackCollection
                If source.Authentication.TrackCollection IsNot Nothing Then
                    objTarget.Authentication.TrackCollection = UnityToUnity.V32toV53.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If

            End If

            Return objTarget
        End Function

    End Class

End Namespace
