' Makes sure a V53 device-management backup object exists, creating one when dest is Nothing, and
' returns it. Nothing is copied from source.
Option Strict On

Namespace V322toV53.DeviceManagement
    Public Class CDeviceManagementInfo


        Public Shared Function ConvertItem( _
            source As BackupV322.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
            ByRef dest As BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            If dest Is Nothing Then
                dest = New BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If
            Return dest
        End Function

    End Class
End Namespace
