' Returns a V53 backup device-management info object, creating one only when the caller passes
' Nothing; the same instance comes back through both the ByRef argument and the return value.
Namespace V34toV53.DeviceManagement
Public Class CDeviceManagementInfo
    Public Shared Function ConvertItem( _
        ByVal source As v4.BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
        ByRef dest As v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo _
    ) _
    As v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
        If dest Is Nothing Then
            dest = New v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
        End If
        With dest
        End With

        Return dest
    End Function
End Class
End Namespace
