' Hands back a V53 device-management backup object, creating one only when the caller passes
' Nothing and otherwise returning the object it was given.
Namespace V322toV53.DeviceManagement
Public Class CDeviceManagementInfo

    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.BackupV322.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                       ByRef dest As DRADEVIO.bt.psa.v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo) _
                                       As DRADEVIO.bt.psa.v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo

        ' Because dest is ByRef, a newly created object also reaches the caller's variable.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
        End If

        Return dest

    End Function

End Class
End Namespace
