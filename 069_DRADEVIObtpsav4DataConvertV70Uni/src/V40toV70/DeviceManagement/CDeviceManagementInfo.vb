' Makes sure a V70 device-management backup object exists, creating one when the caller passes
' Nothing. It hands back that same instance through both the ByRef parameter and the return value.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.BackupV40.MfpData.DeviceManagement
Imports BT40 = DRADEVIO.bt.psa.v4.BackupV40
Imports BT70 = DRADEVIO.bt.psa.v4.BackupV70

Namespace V40toV70.DeviceManagement
Public Class CDeviceManagementInfo
    Public Shared Function ConvertItem(source As CBackupDeviceManagementInfo, ByRef dest As BT70.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As BT70.MfpData.DeviceManagement.CBackupDeviceManagementInfo
        If dest Is Nothing Then
            dest = New BT70.MfpData.DeviceManagement.CBackupDeviceManagementInfo()
        End If

        Return dest
    End Function
End Class
End Namespace
