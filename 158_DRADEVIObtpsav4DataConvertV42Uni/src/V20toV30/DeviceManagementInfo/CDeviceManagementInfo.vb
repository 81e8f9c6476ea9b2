' Declares ConvertItem, whose signature turns a v2 backup device-management info object into the
' v3 BackupV30 counterpart, with dest taken by reference.
Namespace V20toV30.DeviceManagementInfo
    Public Class CDeviceManagementInfo

#Region "ConvertItem"

        Public Shared Function ConvertItem( _
         ByVal source As v2.Backup.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
         ByRef dest As v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo) _
         As v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            Dim objTarget As v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo = Nothing

            Return objTarget
        End Function
#End Region


    End Class
End Namespace
