' Converts the V32 device management backup block to V65 by guaranteeing a destination object; no
' source values are transferred.
Imports BackupV65 = DRADEVIO.bt.psa.v4.BackupV65
Imports BackupV32 = DRADEVIO.bt.psa.v3.BackupV32

Namespace V32toV65.DeviceManagement
    Public Class CDeviceManagementInfo

        Public Shared Function ConvertItem(ByVal source As BackupV32.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As BackupV65.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As BackupV65.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            ' dest is ByRef, so a newly created object also replaces the caller's Nothing
            ' variable; source is never read, so a Nothing source is accepted.
            If dest Is Nothing Then
                dest = New BackupV65.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If

            With dest

                '3.2のフレームワーク未対応項目
                '使用メモリ量
                '合計メモリ量

                '3.2で未使用項目
                '電源オン回数
                '左右(楕)円補正量
                '上下(楕)円補正量
                '無効にしますか?
                '無効にしますか?
                '無効にしますか?
                '無効にしますか?
                '無効にしますか?
                '無効にしますか?
                '無効にしますか?
                '無効にしますか?
                '無効にしますか?
            End With

            Return dest

        End Function

    End Class
End Namespace
