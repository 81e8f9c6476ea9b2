' Device-management backup info conversion from V40 to V521. ConvertItem returns dest, first
' creating a new V521 object through the ByRef parameter when dest is Nothing, so the caller's
' variable receives it too.
Namespace V40toV521.DeviceManagement
Public Class CDeviceManagementInfo
    Public Shared Function ConvertItem( _
            ByVal source As DRADEVIO.bt.psa.v4.BackupV40.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
            ByRef dest As DRADEVIO.bt.psa.v4.BackupV521.MfpData.DeviceManagement.CBackupDeviceManagementInfo _
            ) As DRADEVIO.bt.psa.v4.BackupV521.MfpData.DeviceManagement.CBackupDeviceManagementInfo
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.BackupV521.MfpData.DeviceManagement.CBackupDeviceManagementInfo
        End If
        With dest
        End With
        Return dest
    End Function
End Class
End Namespace
