' Converts a V32 backup device-management object to its V613 counterpart only by making sure a
' V613 object exists; no value is read from the source.
Namespace V32toV613.DeviceManagement

    ''' <summary>
    ''' CDeviceManagementInfo
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CDeviceManagementInfo

        ''' <summary>
        ''' デバイス管理情報のオブジェクトの変換
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト CBackupDeviceManagementInfoクラス</param>
        ''' <returns></returns>
        Public Shared Function ConvertItem(ByVal source As v3.BackupV32.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                           ByRef dest As BackupV613.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As BackupV613.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            'CBackupDeviceManagementInfoオブジェクトが未生成状態であれば、CBackupDeviceManagementInfoオブジェクトを生成
            If dest Is Nothing Then dest = New BackupV613.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            ' The same instance is returned and also left in the caller's variable through ByRef,
            ' so callers may use either one.
            Return dest

        End Function

    End Class

End Namespace
