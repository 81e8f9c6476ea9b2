' Makes sure a V53 device-management backup object exists, creating one when the caller passes
' Nothing. It returns that object, which is also handed back through the ByRef dest.
Namespace V32toV53.DeviceManagement

    Public Class CDeviceManagementInfo

        Public Shared Function ConvertItem( _
          ByVal source As v3.BackupV32.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
          ByRef dest As BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo) _
          As BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            If dest Is Nothing Then
                dest = New BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If
            Return dest

        End Function

    End Class

End Namespace
