' Returns the V5.3 device-management backup object given in dest, or a new one when dest is
' Nothing, which the ByRef parameter also hands back to the caller's variable; source is not read.
Namespace V32toV53.DeviceManagement
    Public Class CDeviceManagementInfo

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.BackupV32.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As DRADEVIO.bt.psa.v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As DRADEVIO.bt.psa.v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If

            With dest
            End With

            Return dest

        End Function

    End Class
End Namespace
