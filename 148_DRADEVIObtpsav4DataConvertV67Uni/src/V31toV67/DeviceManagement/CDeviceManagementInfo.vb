' Ensures a V67 device-management backup object exists, creating one when dest is Nothing, and
' returns that same instance, which the ByRef dest also hands back to the caller.
Namespace V31toV67.DeviceManagement
    Public Class CDeviceManagementInfo
        Public Shared Function ConvertItem(source As DRADEVIO.bt.psa.v3.BackupV31.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As DRADEVIO.bt.psa.v4.BackupV67.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As DRADEVIO.bt.psa.v4.BackupV67.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            If (dest Is Nothing) Then
                dest = New BackupV67.MfpData.DeviceManagement.CBackupDeviceManagementInfo()
            End If

            With dest

            End With

            Return dest
        End Function
    End Class
End Namespace
