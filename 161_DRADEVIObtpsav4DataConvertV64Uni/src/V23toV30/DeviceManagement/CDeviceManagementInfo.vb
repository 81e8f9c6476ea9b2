' Hands conversion of device-management backup info from the V23 backup model to the V30 one to
' the V30 library's routine and returns its result unchanged.
Namespace V23toV30.DeviceManagement
    ''' <summary>
    ''' CDeviceManagementInfo
    ''' </summary>
    Public Class CDeviceManagementInfo

        ''' <summary>
        ''' ConvertItem
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v2.BackupV23.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            Return v3.DataConvertV30.UnityToUnity.V23toV30.DeviceManagement.CDeviceManagementInfo.ConvertItem(source, dest)
        End Function
    End Class
End Namespace
