' Declares a V20 to V30 converter for backup device-management information.
Imports DRADEVIO.bt.psa.v3

Namespace V20toV30.DeviceManagementInfo
    Public Class CDeviceManagementInfo
        '----------------------------------------------------------------------------
        '	機能：機器管理情報項目をV20からV30に変換する
        '
        '	引数：source	- IN 版管理情報
        '		  dest	    - OUT 機器管理情報
        '
        '	戻値：BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo	- 機器管理情報
        '----------------------------------------------------------------------------
        Overloads Public Shared Function ConvertItem(ByVal source As v2.Backup.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            ' This returns Nothing for every source and never assigns dest, so callers get no V30
            ' object back from this method.
            Return Nothing

        End Function


    End Class
End Namespace
