' Makes sure a V611 backup device-management object exists and returns it: the caller's dest is
' reused when given, otherwise a new one is created and, since dest is ByRef, stored back into the
' caller's variable.
Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common
Namespace V40toV611.DeviceManagement
Public Class CDeviceManagementInfo

    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.BackupV40.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As DRADEVIO.bt.psa.v4.BackupV611.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As DRADEVIO.bt.psa.v4.BackupV611.MfpData.DeviceManagement.CBackupDeviceManagementInfo

        If (dest Is Nothing) Then
            dest = New DRADEVIO.bt.psa.v4.BackupV611.MfpData.DeviceManagement.CBackupDeviceManagementInfo
        End If
        With dest
        End With

        Return dest
    End Function


End Class
End Namespace
