' Produces a V42 device management backup record for a V40 one. dest is created when it is Nothing
' and then returned, and because dest is ByRef, the caller's variable receives the new object as
' well.
Imports BackupManagementV40 = DRADEVIO.bt.psa.v4.BackupV40.MfpData.DeviceManagement ' バックアップV40 デバイス管理設定
Imports BackupManagementV42 = DRADEVIO.bt.psa.v4.BackupV42.MfpData.DeviceManagement ' バックアップV42 デバイス管理設定
Namespace V40toV42.DeviceManagement
    Public Class CDeviceManagementInfo

        ''' <summary>
        ''' デバイス管理設定情報V42の作成
        ''' </summary>
        ''' <param name="source">デバイス管理設定情報V40</param>
        ''' <param name="dest">デバイス管理設定情報V42</param>
        ''' <returns>デバイス管理設定情報V42</returns>
        Public Shared Function ConvertItem(ByVal source As BackupManagementV40.CBackupDeviceManagementInfo, ByRef dest As BackupManagementV42.CBackupDeviceManagementInfo) As BackupManagementV42.CBackupDeviceManagementInfo

            ' 更新対象が設定されていない場合、デバイス管理設定情報V42を生成する
            If dest Is Nothing Then dest = New BackupManagementV42.CBackupDeviceManagementInfo()

            ' No fields are copied, so source is never read and dest comes back either as passed
            ' or newly created with its defaults.
            With dest
            End With

            Return dest

        End Function

    End Class
End Namespace
