' Backup-data conversion step for device-management info: ConvertItem creates the V53 destination
' when the caller passes Nothing, writes it back through the ByRef argument, and returns it
' without copying any field from source.
Namespace V30toV53.DeviceManagement

#Region " CDeviceManagementInfo クラス "

    Public Class CDeviceManagementInfo

        Public Shared Function ConvertItem(ByVal source As v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                           ByRef dest As v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            If dest Is Nothing Then
                dest = New v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If

            With dest

            End With

            Return dest
        End Function

    End Class

#End Region

End Namespace
