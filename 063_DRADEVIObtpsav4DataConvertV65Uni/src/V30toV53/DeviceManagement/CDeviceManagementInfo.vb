' Produces the V53 device management backup object for the converters. source is never read, so
' the result carries no values from V30.
Imports DRADEVIO.bt.psa.v3

Namespace V30toV53.DeviceManagement

    ''' <summary>デバイスネットワーク設定(拡張アプリケーション情報設定の内容がある場合のみ変換)</summary>
    Public Class CDeviceManagementInfo

        ''' <summary>デバイスネットワーク設定(拡張アプリケーション情報設定の内容がある場合のみ変換)</summary>
        ''' <param name="source">変換元情報</param>
        ''' <param name="dest">変換先情報</param>
        ''' <returns>変換先情報</returns>
        Public Shared Function ConvertItem( _
                        ByVal source As _
                        BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                        ByRef dest As _
                        BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo) _
                As BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            ' dest is ByRef. A Nothing argument is replaced by a new empty object, which is both
            ' returned and written back to the caller; a supplied object is returned unchanged.
            If dest Is Nothing Then
                dest = New BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If

            With dest
                'なし
            End With

            Return dest

        End Function

    End Class

End Namespace
