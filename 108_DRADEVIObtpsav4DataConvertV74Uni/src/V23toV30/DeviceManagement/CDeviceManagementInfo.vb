' Forwards the backup device management info conversion from V2.3 to V3.0 to DataConvertV30's
' same-named V23toV30 converter and returns its result unchanged, keeping no state here.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V23toV30.DeviceManagement
Public Class CDeviceManagementInfo
    Public Shared Function ConvertItem(ByVal source As BackupV23.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo
        Return DataConvertV30.UnityToUnity.V23toV30.DeviceManagement.CDeviceManagementInfo.ConvertItem(source, dest)
    End Function
End Class
End Namespace
