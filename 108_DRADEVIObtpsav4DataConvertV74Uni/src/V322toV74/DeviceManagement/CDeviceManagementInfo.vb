' Makes sure the caller holds a V74 device-management backup object, creating one through the
' ByRef dest when it is Nothing, and returns it; no field of source is read.
Namespace V322toV74.DeviceManagement
    Public Class CDeviceManagementInfo
        Public Shared Function ConvertItem(ByVal source As BackupV322.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As BackupV74.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As BackupV74.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            If dest Is Nothing Then
                dest = New BackupV74.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If
            Return dest
        End Function
    End Class
End Namespace
