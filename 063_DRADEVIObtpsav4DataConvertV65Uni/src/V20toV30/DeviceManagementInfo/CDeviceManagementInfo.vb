' Provides the v2.0 to v3.0 converter for backed-up device management info.
Namespace V20toV30.DeviceManagementInfo
Public Class CDeviceManagementInfo

    ''' <summary>
    ''' Returns Nothing without reading source or assigning dest.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.Backup.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo
        Return Nothing
    End Function

End Class
End Namespace
