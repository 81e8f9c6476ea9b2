' Forwards the V23 device-management backup record, together with the caller's ByRef dest, to the
' DataConvertV30 converter and returns the V30 backup record that converter yields.
Namespace V23toV30.DeviceManagement
    Public Class CDeviceManagementInfo

        Public Shared Function ConvertItem(ByVal source As v2.BackupV23.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            Return v3.DataConvertV30.UnityToUnity.V23toV30.DeviceManagement.CDeviceManagementInfo.ConvertItem(source, dest)
        End Function
    End Class
End Namespace
