' Converts a backup device management record by only making sure a destination exists; a Nothing
' dest is created and handed back through ByRef, and no source field is copied.
Namespace V32toV53.DeviceManagement
    Public Class CDeviceManagementInfo
        Public Overloads Shared Function ConvertItem(ByVal source As v3.BackupV32.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            If dest Is Nothing Then
                dest = New v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If

            Return dest
        End Function
    End Class
End Namespace
