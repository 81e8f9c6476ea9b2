' Forwards conversion of backup device management info from the v2 BackupV23 model to the v3
' BackupV30 model, passing the source and the ByRef destination through to the matching v3
' converter unchanged.
Namespace V23toV30.DeviceManagement

    ''' <summary>
    ''' Convert Device Management Info
    ''' </summary>
    Public Class CDeviceManagementInfo

        Public Shared Function ConvertItem(source As v2.BackupV23.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            Return v3.DataConvertV30.UnityToUnity.V23toV30.DeviceManagement.CDeviceManagementInfo.ConvertItem(source, dest)
        End Function

    End Class

End Namespace
