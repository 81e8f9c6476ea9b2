' Holds the V20-to-V30 step for backed-up device management info. ConvertItem leaves dest as it
' was and returns Nothing, so no converted object comes back.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v2.Backup.MfpData.DeviceManagement
Imports DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement

Namespace V20toV30.DeviceManagementInfo
Public Class CDeviceManagementInfo
#Region "Method"

    ''' <summary>
    ''' DeviceManagementInfoの更新
    ''' </summary>
    ''' <param name="source">変換対象DeviceManagementInfo(入力)</param>
    ''' <param name="dest">変換後のDeviceManagementInfo(出力)</param>
    Public shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.Backup.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo
        ' Any caller that uses this return value must handle Nothing.
        Return Nothing
    End Function
#End Region
End Class
End Namespace
