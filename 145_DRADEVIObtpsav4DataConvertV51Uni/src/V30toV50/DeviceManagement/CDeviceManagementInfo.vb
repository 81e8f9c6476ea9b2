' Supplies the device-management step of the V30-to-V50 backup conversion: ConvertItem ensures a
' V50 destination object exists, creating one when dest is Nothing, and returns it.
Namespace V30toV50.DeviceManagement

    Public Class CDeviceManagementInfo

        Public Shared Function ConvertItem(ByVal source As v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As v4.BackupV50.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As v4.BackupV50.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            ' Because dest is ByRef, a newly created object also reaches the caller's variable.
            If (dest Is Nothing) Then
                dest = New v4.BackupV50.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If

            With dest
            End With

            'コピー先構造体を返却
            Return dest
        End Function

    End Class

End Namespace
