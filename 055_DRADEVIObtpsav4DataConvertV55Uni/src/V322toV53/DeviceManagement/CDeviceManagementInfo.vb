' Converts device management backup info from V322 to V53. ConvertItem reads nothing from source.
' It creates an empty V53 object when dest is Nothing and returns that object, which the ByRef
' parameter also hands back.
Imports DRADEVIO.bt.psa.v4.BackupV53.MfpData
Imports DRADEVIO.bt.psa.v4.BackupV322.MfpData


Namespace V322toV53.DeviceManagement
    Public Class CDeviceManagementInfo
        Public Shared Function ConvertItem(ByVal source As BackupV322.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            If (dest Is Nothing) Then
                dest = New BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If

            Dim info As BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo = dest

            info = Nothing

            Return dest

        End Function
    End Class
End Namespace
