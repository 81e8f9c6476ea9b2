' Ensures a newer-model device management backup object exists and returns it; a Nothing dest is
' replaced by a new object, which the caller also sees through the ByRef argument.
Imports BackupV23 = DRADEVIO.bt.psa.v2.BackupV23   'BackupV23 is V23 Set Name
Imports BackupV30 = DRADEVIO.bt.psa.v3.BackupV30   'V23 = V30 data
Namespace V23toV30.DeviceManagement
    Public Class CDeviceManagementInfo

        Public Shared Function ConvertItem(ByVal source As BackupV23.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
       ByRef dest As BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            If dest Is Nothing Then
                dest = New BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If
            With dest
            End With
            Return dest
        End Function
    End Class
End Namespace
