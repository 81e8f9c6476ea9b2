Imports BackupV2 = DRADEVIO.bt.psa.v2.Backup
Imports DataObjectV2 = DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports BackupV3 = DRADEVIO.bt.psa.v3.BackupV30

Namespace V20toV30.DeviceManagementInfo
''' <summary>Class cDeviceManagementInfo</summary>
Public Class CDeviceManagementInfo

    ''' <summary>
    ''' Returns Nothing whatever source holds and never assigns the ByRef dest. Callers therefore
    ''' get Nothing back, and their dest variable keeps whatever it referred to before the call.
    ''' </summary>
    Public Overloads Shared Function ConvertItem(ByVal source As BackupV2.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                          ByRef dest As BackupV3.MfpData.DeviceManagement.CBackupDeviceManagementInfo) _
                                          As BackupV3.MfpData.DeviceManagement.CBackupDeviceManagementInfo

        Return Nothing
    End Function

End Class
End Namespace
