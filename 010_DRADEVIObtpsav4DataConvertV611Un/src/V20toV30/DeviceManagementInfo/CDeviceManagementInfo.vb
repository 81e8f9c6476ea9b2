' Device-management-info converter for V2.0-to-V3.0 backups. ConvertItem always returns Nothing
' and leaves dest as passed.
Namespace V20toV30.DeviceManagementInfo

    Public Class CDeviceManagementInfo
        Public Shared Function ConvertItem(ByVal source As v2.Backup.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                           ByRef dest As v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            Return Nothing
        End Function
    End Class
End Namespace
