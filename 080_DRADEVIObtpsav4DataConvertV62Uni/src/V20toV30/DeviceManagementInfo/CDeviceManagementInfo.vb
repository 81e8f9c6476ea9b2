' ConvertItem ignores its v2.0 source, leaves dest untouched and always returns Nothing, so
' callers get no v3.0 device management info from it.
Imports v2_backup = DRADEVIO.bt.psa.v2.Backup
Imports v3_backup = DRADEVIO.bt.psa.v3.BackupV30
Imports v2_devicemanagement = DRADEVIO.bt.psa.v2.Backup.MfpData.DeviceManagement
Imports v3_devicemanagement = DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement
Namespace V20toV30.DeviceManagementInfo
    Public Class CDeviceManagementInfo
        Public Shared Function ConvertItem( _
                ByVal source As v2_devicemanagement.CBackupDeviceManagementInfo _
                , ByRef dest As v3_devicemanagement.CBackupDeviceManagementInfo _
                ) As v3_devicemanagement.CBackupDeviceManagementInfo

            Return Nothing
        End Function
    End Class
End Namespace
