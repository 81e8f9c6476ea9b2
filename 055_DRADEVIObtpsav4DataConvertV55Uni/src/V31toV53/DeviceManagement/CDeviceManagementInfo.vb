' Converts the backup device management information from the V31 backup type to the V53 one,
' creating the destination when the caller passes Nothing; the With block assigns nothing, so the
' result keeps the values it already had.
Namespace V31toV53.DeviceManagement

    Public Class CDeviceManagementInfo
    
        ''' <summary>バックアップ管理情報アイテム変換</summary>
        ''' <param name="source">変換元アイテム</param>
        ''' <param name="dest">変換先アイテム</param>
        ''' <returns>変換後アイテム</returns>
        Public Shared Function ConvertItem(ByVal source As v3.BackupV31.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            If dest Is Nothing Then dest = New v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            With dest

            End With
            Return dest
        End Function

    End Class

End Namespace
