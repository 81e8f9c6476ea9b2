' Maps a V40 device-management backup record to V53 by creating the target when Nothing is passed
' and returning it; the source is not read, and a given target comes back as it was.
Namespace V40toV53.DeviceManagement
Public Class CDeviceManagementInfo
    Overloads Shared Function ConvertItem(ByVal source As BackupV40.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                         ByRef dest As BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo _
                                         ) As BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo

        If dest Is Nothing Then
            dest = New BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
        End If

        With dest

        End With

        Return dest
    End Function

End Class
End Namespace
