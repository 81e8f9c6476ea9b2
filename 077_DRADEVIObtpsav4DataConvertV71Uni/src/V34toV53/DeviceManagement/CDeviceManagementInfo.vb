' Produces the V53 device-management backup object for a V34 one by creating dest when it is
' Nothing and returning it; no field of source is read.
Namespace V34toV53.DeviceManagement
Public Class CDeviceManagementInfo

    Public Shared Function ConvertItem( _
                                       ByVal source As BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                       ByRef dest As BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo _
                                      ) As BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
        If dest Is Nothing Then
            dest = New BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
        End If
        Return dest
    End Function

End Class
End Namespace
