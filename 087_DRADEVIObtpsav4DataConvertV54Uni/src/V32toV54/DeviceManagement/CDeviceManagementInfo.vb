' Converts 3.2 device-management backup info to the 5.4 type. It only creates the destination when
' none is given and returns it, copying no source values.
Namespace V32toV54.DeviceManagement
    Public Class CDeviceManagementInfo

        Public Shared Function ConvertItem(ByVal source As v3.BackupV32.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                           ByRef dest As v4.BackupV54.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As v4.BackupV54.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            ' dest is ByRef, so a newly created object is also written back to the caller's
            ' variable.
            If dest Is Nothing Then
                dest = New v4.BackupV54.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If

            With dest
            End With

            Return dest
        End Function


    End Class
End Namespace
