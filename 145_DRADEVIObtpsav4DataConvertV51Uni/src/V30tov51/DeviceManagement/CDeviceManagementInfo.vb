' Produces the V51 backup device-management object for a V30 one. The destination passed by
' reference is reused, or a new one is created and written back to the caller's variable, and that
' object is returned.
Imports DRADEVIO.bt.psa.v4.BackupV51.MfpData.DeviceManagement
Imports v3 = DRADEVIO.bt.psa.v3

Namespace V30tov51.DeviceManagement

    Public Class CDeviceManagementInfo

        Public Shared Function ConvertItem(ByVal source As v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As CBackupDeviceManagementInfo) As CBackupDeviceManagementInfo

            If dest Is Nothing Then
                dest = New CBackupDeviceManagementInfo
            End If

            With dest

            End With

            Return dest

        End Function

    End Class

End Namespace
