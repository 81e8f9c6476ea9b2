' Ensures a V53 device-management backup object exists, creating one when dest is Nothing, and
' returns that instance, which through ByRef is also what the caller's dest now refers to.
Imports DRADEVIO.bt.psa.v3

Namespace V32toV53.DeviceManagement
    Public Class CDeviceManagementInfo
        Public Shared Function ConvertItem(ByVal source As BackupV32.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            If dest Is Nothing Then
                dest = New BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If

            Return dest

        End Function
    End Class
End Namespace
