' Converts the device management backup info from v3 to v4. dest is created when it is Nothing.
' The With block is empty, so no field is copied from source, and the result keeps only its
' existing or default values.
Namespace V31toV65.DeviceManagement
    Public Class CDeviceManagementInfo

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.BackupV31.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.BackupV65.MfpData.DeviceManagement.CBackupDeviceManagementInfo) _
                                            As DRADEVIO.bt.psa.v4.BackupV65.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v4.BackupV65.MfpData.DeviceManagement.CBackupDeviceManagementInfo()
            End If

            '　クレジットカード連携の設定情報は認証方式追加のため削除
            With dest

            End With

            Return dest
        End Function
        
    End Class
End Namespace
