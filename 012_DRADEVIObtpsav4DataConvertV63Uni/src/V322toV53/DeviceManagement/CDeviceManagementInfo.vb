' Returns the V53 device-management backup object, creating one when the caller passes Nothing; no
' field of the V322 source is read or copied.
Namespace V322toV53.DeviceManagement
Public Class CDeviceManagementInfo
    Public Shared Function _
           ConvertItem(ByVal source As BackupV322.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
           ByRef dest As BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo

        If dest Is Nothing Then
            dest = New BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
        End If

        With dest
        End With

        Return dest
    End Function

End Class
End Namespace
