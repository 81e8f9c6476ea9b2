' Provides the V3.0-to-V5.0 converter for backed-up device management info, which makes sure a
' V5.0 object exists but copies no fields from the source.
Namespace V30toV50.DeviceManagement

    Public Class CDeviceManagementInfo

        Public Shared Function ConvertItem(ByVal source As v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                           ByRef dest As v4.BackupV50.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As v4.BackupV50.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            If dest Is Nothing Then
                dest = New v4.BackupV50.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If
            ' dest is returned exactly as it was received or newly created; source is never read.
            With dest
                'v5.0低信頼運用設定バックアップのため削除

            End With
            Return dest
        End Function

    End Class

End Namespace
