Namespace V23toV30.DeviceManagement

    ''' <summary>
    ''' Class define converter for device management information
    ''' </summary>
    Public Class CDeviceManagementInfo
        ''' <summary>
        ''' Convert from v23 to v30
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As bt.psa.v2.BackupV23.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            ' This works on the backup types (BackupV23 to BackupV30), not the data objects. The
            ' ByRef dest is passed straight to the v3.0 converter.
            Return bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.DeviceManagement.CDeviceManagementInfo.ConvertItem(source, dest)
        End Function
    End Class
End Namespace
