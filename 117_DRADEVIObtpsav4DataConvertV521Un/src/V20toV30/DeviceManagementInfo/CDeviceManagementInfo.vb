' ConvertItem ignores both source and dest and returns Nothing, so callers get no V30 backup
' device-management object back and dest is left unchanged.
Option Explicit On
Option Strict On
Imports DataObj2 = DRADEVIO.bt.psa.v2.Backup.MfpData.DeviceManagement
Imports DataObj3 = DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement

Namespace V20toV30.DeviceManagementInfo

    Public Class CDeviceManagementInfo

        Public Shared Function ConvertItem(ByVal source As DataObj2.CBackupDeviceManagementInfo, ByRef dest As DataObj3.CBackupDeviceManagementInfo) As DataObj3.CBackupDeviceManagementInfo
            Return Nothing
        End Function

    End Class

End Namespace
