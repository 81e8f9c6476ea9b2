' Returns the V61 backup device-management info passed in. When the caller passes Nothing, it
' creates a new one and writes it back through the ByRef argument, so the argument and the return
' value are the same instance.
Namespace V40toV61.DeviceManagement
    Public Class CDeviceManagementInfo
        Public Shared Function ConvertItem(ByVal source As BackupV40.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                            ByRef dest As BackupV61.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As BackupV61.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            If dest Is Nothing Then
                dest = New BackupV61.MfpData.DeviceManagement.CBackupDeviceManagementInfo()
            End If

            With dest
            End With
            Return dest
        End Function
    End Class
End Namespace
