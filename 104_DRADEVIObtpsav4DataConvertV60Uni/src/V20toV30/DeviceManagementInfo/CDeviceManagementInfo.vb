' Gives the v2 and v3 backup device-management info types short aliases, so that a shared
' ConvertItem can take a v2 source and a v3 destination by reference.
Imports ObjPrevious = DRADEVIO.bt.psa.v2.Backup.MfpData.DeviceManagement.CBackupDeviceManagementInfo
Imports ObjCurrent = DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo

Namespace V20toV30.DeviceManagementInfo
Public Class CDeviceManagementInfo

    Public Shared Function ConvertItem(ByVal source As ObjPrevious _
                              , ByRef dest As ObjCurrent) As ObjCurrent

    End Function

End Class
End Namespace
