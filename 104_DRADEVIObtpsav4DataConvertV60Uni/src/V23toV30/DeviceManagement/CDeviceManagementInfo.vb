' Converts v2.3 backup device-management info into the v3.0 backup type by handing source and dest
' unchanged to the same-named V23toV30 converter in v3.DataConvertV30 and returning its result.
Imports DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement

Namespace V23toV30.DeviceManagement
    Public Class CDeviceManagementInfo
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.BackupV23.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            Return v3.DataConvertV30.UnityToUnity.V23toV30.DeviceManagement.CDeviceManagementInfo.ConvertItem(source, dest)
        End Function
    End Class
End Namespace
