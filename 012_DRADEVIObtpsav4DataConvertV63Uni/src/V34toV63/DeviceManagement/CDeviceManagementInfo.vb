' Returns the destination object passed in, or a new one when Nothing is given, through both the
' ByRef parameter and the return value.
Namespace V34toV63.DeviceManagement

    Public Class CDeviceManagementInfo

        Public Shared Function ConvertItem(ByVal source As BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As BackupV63.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As BackupV63.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            If dest Is Nothing Then dest = New BackupV63.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            With dest

            End With


            Return dest
        End Function

    End Class
End Namespace
