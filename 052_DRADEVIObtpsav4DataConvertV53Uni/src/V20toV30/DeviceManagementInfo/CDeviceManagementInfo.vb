' Declares the version 2 to version 3 conversion entry point for backed-up device management info,
' accepting a source object and a destination passed by reference.
Namespace V20toV30.DeviceManagementInfo
    Public Class CDeviceManagementInfo


        Public Shared Function ConvertItem(ByVal source As v2.Backup.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
            ByRef dest As v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            Dim objDestList As v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo = Nothing
            Return objDestList

        End Function

    End Class

End Namespace
