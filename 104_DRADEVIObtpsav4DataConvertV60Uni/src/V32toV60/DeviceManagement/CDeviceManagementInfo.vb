' Produces the V60 device-management backup object for a V32 one. The caller's dest is reused when
' supplied; otherwise a new instance is created and also written back through the ByRef parameter.
' No source field is copied.
Imports DRADEVIO.bt.psa.v4.BackupV60.MfpData.DeviceManagement

Namespace V32toV60.DeviceManagement
    Public Class CDeviceManagementInfo
        Public Shared Function ConvertItem(ByVal source As v3.BackupV32.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
            Optional ByRef dest As BackupV60.MfpData.DeviceManagement.CBackupDeviceManagementInfo = Nothing) As BackupV60.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            If dest Is Nothing Then dest = New CBackupDeviceManagementInfo
            With dest
            End With
            Return dest
        End Function

    End Class
End Namespace
