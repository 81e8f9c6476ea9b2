' Supplies a V521 device-management backup object. The dest passed by reference is reused when
' present; otherwise a new one is created, stored back into the caller's variable and also
' returned.
Imports DRADEVIO.bt.psa.v4

Namespace V32toV521.DeviceManagement
Public Class CDeviceManagementInfo
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.BackupV32.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                       ByRef dest As DRADEVIO.bt.psa.v4.BackupV521.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As DRADEVIO.bt.psa.v4.BackupV521.MfpData.DeviceManagement.CBackupDeviceManagementInfo

        If dest Is Nothing Then
            dest = New BackupV521.MfpData.DeviceManagement.CBackupDeviceManagementInfo
        End If

        With dest
        End With

        Return dest

    End Function
End Class
End Namespace
