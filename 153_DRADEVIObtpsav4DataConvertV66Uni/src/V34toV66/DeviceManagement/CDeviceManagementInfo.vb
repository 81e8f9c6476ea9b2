' Provides the V34-to-V66 step for backup device-management info: when the caller's ByRef dest is
' Nothing, a new V66 instance is created and stored there, and that same object is returned.
Namespace V34toV66.DeviceManagement
    Public Class CDeviceManagementInfo
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As DRADEVIO.bt.psa.v4.BackupV66.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As DRADEVIO.bt.psa.v4.BackupV66.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.BackupV66.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If
            With dest
            End With
            Return dest
        End Function
    End Class
End Namespace
