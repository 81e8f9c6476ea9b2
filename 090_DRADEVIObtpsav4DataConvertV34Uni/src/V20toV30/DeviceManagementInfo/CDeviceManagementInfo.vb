Imports DRADEVIO.bt.psa.v2.Backup.MfpData.DeviceManagement
Imports DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement

Namespace V20toV30.DeviceManagementInfo
''' <summary>
''' Class Convertion V20 to V30
''' </summary>
''' <remarks>
''' <para>Create 2013/03/13</para>
''' </remarks>
Public Class CDeviceManagementInfo
    ''' <summary>
    ''' Create a item from V20 to V30
    ''' </summary>
    ''' <param name="source">CBackupDeviceManagementInfo - object source</param>
    ''' <param name="dest">ref CBackupDeviceManagementInfo - Object to fill</param>
    ''' <returns>CBackupDeviceManagementInfo</returns>
    ''' <remarks>
    ''' <para>Created 2013/03/13</para>
    ''' </remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.Backup.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                       ByRef dest As DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo) _
                                       As DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo

        'No esta en V30
        Return Nothing

    End Function
End Class
End Namespace
