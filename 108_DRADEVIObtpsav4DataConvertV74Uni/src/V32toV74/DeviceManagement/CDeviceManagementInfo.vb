' Supplies the V74 device-management backup object during conversion without copying any data,
' because the V32 source is never read. The caller's dest is created when it is Nothing, then
' returned either way.
Namespace V32toV74.DeviceManagement
''' <summary>
''' デバイス本体のコンバートクラス
''' </summary>
''' <remarks></remarks>
Public Class CDeviceManagementInfo
    ''' <summary>
    ''' アイテムクラスのコンバート処理
    ''' </summary>
    ''' <param name="source">コピー元クラス</param>
    ''' <param name="dest">コピー先クラス</param>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As psa.v3.BackupV32.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As v4.BackupV74.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As v4.BackupV74.MfpData.DeviceManagement.CBackupDeviceManagementInfo
        'データは存在しないので、アイテムを作成してReturn
        If dest Is Nothing Then dest = New v4.BackupV74.MfpData.DeviceManagement.CBackupDeviceManagementInfo()
        Return dest
    End Function
End Class
End Namespace
