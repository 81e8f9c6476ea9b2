' Holds the shared ConvertItem entry point, whose signature takes v2 backup device management info
' plus a v3 BackupV30 CBackupDeviceManagementInfo by reference and returns the v3 type.
Imports DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement


Namespace V20toV30.DeviceManagementInfo
    Public Class CDeviceManagementInfo

        ''' <summary>
        ''' V2機器管理情報をV3機器管理情報に変換(単一項目)
        ''' </summary>
        ''' <param name="source">コピー元機器管理情報</param>
        ''' <param name="dest">コピー先機器管理情報(実際には必要ないのだろう)</param>
        ''' <returns>コピー先機器管理情報</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As psa.v2.Backup.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As CBackupDeviceManagementInfo) As CBackupDeviceManagementInfo

            ConvertItem = Nothing

        End Function

    End Class

End Namespace
