' Converts V23 backup device-management info into its V30 backup form. source and dest are
' forwarded to psa.v3's V23toV30.DeviceManagement.CDeviceManagementInfo.ConvertItem, and that
' call's result is returned.
Namespace V23toV30.DeviceManagement
    Public Class CDeviceManagementInfo
        Public Shared Function ConvertItem(ByVal source As psa.v2.BackupV23.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            Return psa.v3.DataConvertV30.UnityToUnity.V23toV30.DeviceManagement.CDeviceManagementInfo.ConvertItem(source, dest)
        End Function
    End Class
End Namespace
