' Produces a V41 backup device-management object for the converter chain. It reuses the caller's
' dest or creates a new one and writes it back through ByRef. No values are read from source, so
' the result holds only the fields dest already had or its defaults.
Namespace V40toV41.DeviceManagement
    Public Class CDeviceManagementInfo
        Public Shared Function ConvertItem(ByVal source As BackupV40.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                                   ByRef dest As BackupV41.MfpData.DeviceManagement.CBackupDeviceManagementInfo _
                                                   ) As BackupV41.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            If dest Is Nothing Then
                dest = New BackupV41.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If

            With dest
            End With

            Return dest
        End Function

    End Class
End Namespace
