' Ensures a V421 device-management backup object exists, creating it when the ByRef destination is
' Nothing, and returns it; no field of source is read here.
Imports DRADEVIO.bt.psa.v4.BackupV421.MfpData.DeviceManagement

Namespace V322toV421.DeviceManagement

    Public Class CDeviceManagementInfo

        Public Shared Function ConvertItem(ByVal source As BackupV322.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                           ByRef dest As CBackupDeviceManagementInfo) As CBackupDeviceManagementInfo
            If dest Is Nothing Then dest = New CBackupDeviceManagementInfo

            With dest


            End With
            Return dest
        End Function


    End Class

End Namespace
