' Supplies the v7.0 device management backup object for a conversion, creating one only when the
' caller passes Nothing; dest is ByRef, so the caller's variable receives that instance.
Namespace V31toV70.DeviceManagement
Public Class CDeviceManagementInfo

    Public Shared Function ConvertItem(ByVal source As v3.BackupV31.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As v4.BackupV70.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As v4.BackupV70.MfpData.DeviceManagement.CBackupDeviceManagementInfo

        If dest Is Nothing Then
            dest = New v4.BackupV70.MfpData.DeviceManagement.CBackupDeviceManagementInfo
        End If
        Return dest
    End Function
End Class
End Namespace
