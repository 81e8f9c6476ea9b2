' Converts V32 backup device-management info to V422 by making sure a target object exists and
' returning it; no fields are copied across.
Namespace V32toV422.DeviceManagement
Public Class CDeviceManagementInfo

    Public Shared Function ConvertItem(ByVal source As V3.BackupV32.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As V4.BackupV422.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As V4.BackupV422.MfpData.DeviceManagement.CBackupDeviceManagementInfo
        If dest Is Nothing Then
            dest = New V4.BackupV422.MfpData.DeviceManagement.CBackupDeviceManagementInfo
        End If
        With dest
            '-- バックアップファイルの仕様変更
        End With

        Return dest
    End Function

End Class
End Namespace
