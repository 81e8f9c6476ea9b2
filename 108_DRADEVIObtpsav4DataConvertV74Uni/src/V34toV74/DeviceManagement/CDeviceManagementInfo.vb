' Supplies the V3.4-to-V7.4 step for device-management backup data, which makes sure a V7.4 object
' exists and hands it back.
Namespace V34toV74.DeviceManagement
    Public Class CDeviceManagementInfo

        ''' <summary>
        ''' Convert ObjectDataV3.4 to ObjectDataV7.4(CBackupDeviceManagementInfo)
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As BackupV74.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As BackupV74.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            ' Because dest is ByRef, a newly created object also reaches the caller's variable,
            ' and the return value is that same instance.
            If dest Is Nothing Then
                dest = New BackupV74.MfpData.DeviceManagement.CBackupDeviceManagementInfo()
            End If

            Return dest

        End Function

    End Class
End Namespace
