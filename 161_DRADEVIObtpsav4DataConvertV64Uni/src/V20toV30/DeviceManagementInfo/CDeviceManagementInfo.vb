' Offers ConvertItem for v2 backup device-management info to the v3 backup type; the body returns
' Nothing whatever source and dest hold.
Namespace V20toV30.DeviceManagementInfo
    Public Class CDeviceManagementInfo

        Public Shared Function ConvertItem(ByVal source As bt.psa.v2.Backup.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            Return Nothing
        End Function

    End Class
End Namespace
