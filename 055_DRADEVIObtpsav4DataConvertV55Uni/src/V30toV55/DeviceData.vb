' Converts device records from the V30 data objects into the V55 data objects. DevicetoV55 copies
' a device's identity fields. DataDatatoV55 builds the device data by passing the address
' abbreviations, authentication settings, users and tracks to the CAbbr, CAuthSetting, CUser and
' CTrack converters. CCommon supplies the edit-flag and string-to-Boolean translations those
' converters use. CDeviceManagementInfo returns a V55 backup device-management object and creates
' one when the caller passes none.
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V30toV55.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V30toV55.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V30toV55.Address


Namespace V30toV55

    ''' <summary>
    ''' Device変換クラス
    ''' </summary>
    Public Class CConvertDevice

        ''' <summary>
        ''' デバイス情報へ変換
        ''' </summary>
        ''' <param name="_Device">変換元　v2.30.00のオブジェクト</param>
        ''' <returns>変換後　v4.1.10000のオブジェクト</returns>
        Public Shared Function DevicetoV55(ByVal _Device As v3.DataObjectV30.CDevice) As DataObjectV55.CDevice

            ' Builds a new V55 device and copies the six identity fields across unchanged; the
            ' source object is only read.
            Dim info As New DataObjectV55.CDevice

            info.FWVersion = _Device.FWVersion
            info.HostAddress = _Device.HostAddress
            info.MacAddress = _Device.MacAddress
            info.ModelName = _Device.ModelName
            info.SysName = _Device.SysName
            info.SysObjectId = _Device.SysObjectId

            Return info

        End Function

        ''' <summary>
        ''' Converts device data; IsMonochrome goes only to the auth-setting conversion and
        ''' oAppOption only to the user conversion.
        ''' </summary>
        Public Shared Function DataDatatoV55(ByVal source As v3.DataObjectV30.Device.CDeviceData, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV55.Device.CDeviceData
            Dim dest As New DataObjectV55.Device.CDeviceData

            '-------------------------------------------------------------------------
            ' Address
            '-------------------------------------------------------------------------
            dest.Address = New DataObjectV55.Device.CAddress
            ' The V55 Address is always created, so callers get a non-null Address even when the
            ' source has none; the abbreviation collection is converted only when both the source
            ' address and its collection exist.
            If source.Address IsNot Nothing Then
                If source.Address.AbbrCollection IsNot Nothing Then
                    dest.Address.AbbrCollection = CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If
            End If

            '-------------------------------------------------------------------------
            ' Authentication
            '-------------------------------------------------------------------------
            If source.Authentication IsNot Nothing Then
                ' Authentication, by contrast, stays Nothing on the result when the source has
                ' none.
                dest.Authentication = New DataObjectV55.Device.CAuthentication
                ' Passing Nothing as dest makes ConvertItem allocate a fresh V55 auth setting; it
                ' dereferences source.Authentication.AuthSetting and its nested parts without
                ' checks, so they must be present.
                dest.Authentication.AuthSetting = CAuthSetting.ConvertItem( _
                                                                                     source.Authentication.AuthSetting, _
                                                                                     Nothing, _
                                                                                     IsMonochrome)

                ' User and track collections are each converted only when present, so a missing
                ' one leaves the matching V55 collection at whatever the new CAuthentication
                ' starts with.
                If source.Authentication.UserCollection IsNot Nothing Then
                    dest.Authentication.UserCollection = CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If
                If source.Authentication.TrackCollection IsNot Nothing Then
                    dest.Authentication.TrackCollection = CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If

            Return dest
        End Function


    End Class

End Namespace

Namespace V30toV55.Common

    ''' <summary>
    ''' 共通変換クラス
    ''' </summary>
    Public Class CCommon

        ''' <summary>
        ''' 変換元のEditFlag(v2.30.00)を変換先のEditFlag(v4.1.10000)に変換する
        ''' </summary>
        ''' <param name="objEditFlag">変換元のEditFlag(v2.30.00)</param>
        ''' <returns>変換先のEditFlag(v4.1.10000)</returns>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag

            ' Maps each of the seven V30 edit flags to the V55 flag of the same name. A value
            ' outside these cases falls through to End Function, which in VB returns the enum's
            ' default (zero) value.
            Select Case objEditFlag
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.OnError
                Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

        End Function

        ''' <summary>
        ''' Boolean型変換処理
        ''' </summary>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' Nothing compares equal to an empty string in VB, so both null and empty input yield
            ' False here instead of reaching CBool.
            If (strParam = "") Then
                Return False
            End If

            ' CBool accepts "True" or "False" in any letter case and numeric text (non-zero is
            ' True); any other text throws InvalidCastException, which ends the caller's
            ' conversion.
            Return CBool(strParam)
        End Function

    End Class

End Namespace

Namespace V30toV55.DeviceManagement

    ''' <summary>
    ''' DeviceManagement情報(Backup版)変換クラス
    ''' </summary>
    Public Class CDeviceManagementInfo

        Public Shared Function ConvertItem(ByVal source As v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.BackupV55.MfpData.DeviceManagement.CBackupDeviceManagementInfo _
                                          ) As DRADEVIO.bt.psa.v4.BackupV55.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            ' dest is ByRef, so an instance created here is also left in the caller's variable; a
            ' supplied instance is returned as it is.
            If dest Is Nothing Then
                dest = New v4.BackupV55.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If


            With dest

            End With

            Return dest

        End Function


    End Class

End Namespace
