' Makes sure a V53 device-management backup object exists, creating one when the caller passes
' Nothing. That object is written back through the ByRef parameter and returned, with no values
' taken from the source.
Imports DRADEVIO.bt.psa.v4.BackupV322.MfpData.DeviceManagement
Imports BackupV53 = DRADEVIO.bt.psa.v4.BackupV53
Imports DeviceManagement = DRADEVIO.bt.psa.v4.BackupV322.MfpData.DeviceManagement

Namespace V322toV53.DeviceManagement
    Public Class CDeviceManagementInfo

        Public Shared Function ConvertItem(ByVal source As CBackupDeviceManagementInfo _
                                          , ByRef dest As BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            If dest Is Nothing Then
                dest = New BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If
            With dest
            End With
            Return dest
        End Function

    End Class


End Namespace
