' Makes sure a V67 device-management backup object exists, creating it when dest is Nothing, and
' hands it back both through the ByRef argument and as the return value.
Option Strict On

Imports DRADEVIO.bt.psa.v4.BackupV67.MfpData.DeviceManagement

Namespace V30toV67.DeviceManagement
    Public Class CDeviceManagementInfo
        Public Shared Function ConvertItem(source As v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As CBackupDeviceManagementInfo _
                                   ) As CBackupDeviceManagementInfo
            'dest Nothing チェック
            If dest Is Nothing Then dest = New CBackupDeviceManagementInfo
            ' アイテムコピー
            With dest

            End With

            Return dest
        End Function
    End Class
End Namespace
