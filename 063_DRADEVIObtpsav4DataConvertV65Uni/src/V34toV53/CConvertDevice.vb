' Converts V3.4 device objects into the V5.3 object model. The device-identity converter copies
' fields one to one. The device-data converter builds empty V5.3 containers and hands address
' abbreviations, authentication settings, users and tracks to their own converters. The shared
' helpers map V3.4 edit flags onto V5.3 ones and turn text flags into Booleans, and the
' user-authentication converters call them. The device-management converter returns the caller's
' target object, creating it when the caller passes Nothing.
Namespace V34toV53
    '端末関連(1〜6[必須]、18〜20[デバイスモデル依存])
    Public Class CConvertDevice

        ''' <summary>
        ''' デバイス情報の変換
        ''' <paramref name="_Device">変換元データ</paramref>
        ''' </summary>
        ''' <returns>変換先データ</returns>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV53(ByVal _Device As v4.DataObjectV34.CDevice) As v4.DataObjectV53.CDevice
            ' A plain field-by-field copy into a new object; _Device must not be Nothing, because
            ' each of the six reads dereferences it.
            Dim DeviceDest As New v4.DataObjectV53.CDevice

            DeviceDest.FWVersion = _Device.FWVersion
            DeviceDest.HostAddress = _Device.HostAddress
            DeviceDest.MacAddress = _Device.MacAddress
            DeviceDest.ModelName = _Device.ModelName
            DeviceDest.SysName = _Device.SysName
            DeviceDest.SysObjectId = _Device.SysObjectId

            Return DeviceDest
        End Function

        ''' <summary>
        ''' デバイスデータの変換
        ''' <paramref name="source">変換元データ</paramref>
        ''' <paramref name="oAppOption">アプリケーション固有情報</paramref>
        ''' </summary>
        ''' <returns>変換先データ</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV53(ByVal source As v4.DataObjectV34.Device.CDeviceData, ByVal oAppOption As Global.DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV53.Device.CDeviceData
            Dim dest As New v4.DataObjectV53.Device.CDeviceData

            ' Address is always created, so the result has a non-Nothing Address even when
            ' source.Address is Nothing; only the abbreviation list is carried over, and only when
            ' the source has one.
            dest.Address = New v4.DataObjectV53.Device.CAddress
            If source.Address IsNot Nothing Then      'Address
                If source.Address.AbbrCollection IsNot Nothing Then   'Address::Abbr
                    dest.Address.AbbrCollection = v4.DataConvertV65.UnityToUnity.V34toV53.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If
            End If

            ' Unlike Address, Authentication stays Nothing on the result when the source has none.
            If source.Authentication IsNot Nothing Then      'Authentication
                dest.Authentication = New v4.DataObjectV53.Device.CAuthentication
                '※１：V3.4以降V5.2固有情報はV5.3以降のAuthSetting変換関数内で実施するため未記述
                dest.Authentication.AuthSetting = v4.DataConvertV65.UnityToUnity.V34toV53.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                If source.Authentication.UserCollection IsNot Nothing Then     'Authentication::User
                    ' Only the user conversion receives oAppOption; tracks and abbreviations are
                    ' converted without it.
                    dest.Authentication.UserCollection = v4.DataConvertV65.UnityToUnity.V34toV53.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If
                If source.Authentication.TrackCollection IsNot Nothing Then    'Authentication::Track
                    dest.Authentication.TrackCollection = v4.DataConvertV65.UnityToUnity.V34toV53.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If

            Return dest
        End Function

    End Class
End Namespace

Namespace V34toV53.Common
    Public Class CCommon

        ''' <summary>
        ''' 編集フラグの設定
        ''' </summary>
        ''' <param name="objEditFlag">変換元編集フラグ</param>
        ''' <returns>変換後編集フラグ(初期編集)</returns>
        ''' <remarks>objEditFlagの値が1,0,2,3,4,5,6のときのみ、データの格納を行う。</remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag

            ' Each V3.4 member maps to the V5.3 member of the same name. A value matching none of
            ' the seven cases reaches End Function with no Return, so Visual Basic returns the
            ' default (zero) value of the V5.3 enum.
            Select Case objEditFlag

                Case v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified

                Case v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended

                Case v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted

                Case v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered

                Case v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered

                Case v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError

                Case v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate

                Case Else
                    'なにもしない（値を取っておかない）

            End Select

        End Function

        ''' <summary>
        ''' Boolean論理値の変換
        ''' </summary>
        ''' <param name="strParam">変換元論理値(文字列)</param>
        ''' <returns>変換後論理値</returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' Under Visual Basic string comparison Nothing also equals "", so both give False.
            ' Other text goes through CBool: "True" or "False" in any case, or a numeric string
            ' (non-zero gives True); any other text throws InvalidCastException.
            If strParam = "" Then
                Return False
            End If

            Return CBool(strParam)

        End Function

    End Class
End Namespace

Namespace V34toV53.DeviceManagement
    Public Class CDeviceManagementInfo

        Public Shared Function ConvertItem(ByVal source As v4.BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo _
                                          , ByRef dest As v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo _
                                          ) As v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            ' dest is ByRef, so an object created here is written back to the caller's variable as
            ' well as returned.
            If dest Is Nothing Then
                dest = New v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If

            With dest

            End With

            Return dest

        End Function

    End Class
End Namespace
