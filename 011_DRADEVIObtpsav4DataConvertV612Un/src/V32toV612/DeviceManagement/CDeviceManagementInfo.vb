' Entry point for converting V32 device-management backup data into the V612 form. The conversion
' only guarantees that a V612 object exists; it reads no field of the source.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.BackupV612
Imports DRADEVIO.bt.psa.v4.BackupV612.MfpData
Imports DRADEVIO.bt.psa.v4.BackupV612.MfpData.DeviceManagement
Imports DRADEVIO.bt.psa.v4.BackupV612.MfpData.Management
Imports DRADEVIO.bt.psa.v4.BackupV612.MfpData.Partition
Imports DRADEVIO.bt.psa.v4.BackupV612.MfpData.Partition.Common
Imports DRADEVIO.bt.psa.v4.BackupV612.MfpData.Partition.ForwardingPartition
Imports DRADEVIO.bt.psa.v4.BackupV612.MfpData.Partition.PrintPartition

Namespace V32toV612.DeviceManagement

    Public Class CDeviceManagementInfo

        '**********************************************************************
        ' 機能：    旧バージョンのバックアップデータを内部バージョン構造に変換します
        ' 引数：    ByVal  source     As DRADEVIO.bt.psa.v3.BackupV32.MfpData.DeviceManagement.CBackupDeviceManagementInfo
        '           ByRef  dest       As DRADEVIO.bt.psa.v4.BackupV612.MfpData.DeviceManagement.CBackupDeviceManagementInfo
        ' 返り値：  CBackupDeviceManagementInfo
        ' 備考：    
        '**********************************************************************
        Public Shared Function ConvertItem(ByVal source As BackupV32.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                           ByRef dest As BackupV612.MfpData.DeviceManagement.CBackupDeviceManagementInfo) _
                                            As BackupV612.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            ' dest is ByRef, so when the caller passes a Nothing variable, that variable is also
            ' set to the new object, and the same instance is returned. A non-Nothing dest is
            ' returned with its contents as they were.
            If dest Is Nothing Then
                dest = New BackupV612.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If

            With dest

            End With

            Return dest
        End Function
    End Class
End Namespace
