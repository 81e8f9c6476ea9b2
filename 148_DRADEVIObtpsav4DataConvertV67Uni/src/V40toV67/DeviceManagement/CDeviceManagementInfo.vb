' Makes sure a V67 device-management backup object exists for a V40 one, and returns the object
' passed in or a new one.
Namespace V40toV67.DeviceManagement
    Public Class CDeviceManagementInfo

        Public Shared Function ConvertItem(ByVal source As v4.BackupV40.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As v4.BackupV67.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As v4.BackupV67.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            ' dest is ByRef, so a newly created object also reaches the caller's variable.
            If (dest Is Nothing) Then
                dest = New v4.BackupV67.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If


            With dest

            End With

            Return dest

        End Function

    End Class
End Namespace
