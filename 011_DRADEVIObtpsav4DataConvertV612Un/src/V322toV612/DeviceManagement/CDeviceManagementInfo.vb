' Returns a V612 device management backup object, creating one when dest is Nothing; no field of
' source is read.
Namespace V322toV612.DeviceManagement
    Public Class CDeviceManagementInfo

        Public Shared Function ConvertItem(ByVal source As BackupV322.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                           ByRef dest As BackupV612.MfpData.DeviceManagement.CBackupDeviceManagementInfo _
                                           ) As BackupV612.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            ' Because dest is ByRef, a newly created object is also written back into the caller's
            ' variable.
            If dest Is Nothing Then
                dest = New BackupV612.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If

            With dest

            End With

            Return dest

        End Function

    End Class
End Namespace
