' ConvertItem reads neither source nor dest and always returns Nothing. The caller's dest is left
' exactly as passed, so any device-management data in the v2 backup produces no v3.0 result here.
Option Strict Off
Option Explicit On
Imports system
Imports DRADEVIO.bt.psa.v3

Namespace V20toV30.DeviceManagementInfo
Public Class CDeviceManagementInfo

    Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.Backup.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                      ByRef dest As DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo) _
                                        As DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo

        Dim destReturn As DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo = Nothing

        Return destReturn
    End Function

End Class
End Namespace
