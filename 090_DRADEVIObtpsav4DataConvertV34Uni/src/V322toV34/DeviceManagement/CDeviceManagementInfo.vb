' Converts the V322 backup device-management info to its V34 form; ConvertItem creates a V34
' object when dest is Nothing and returns dest, copying no fields from source.
Namespace V322toV34.DeviceManagement

    Public Class CDeviceManagementInfo

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.BackupV322.MfpData.DeviceManagement.CBackupDeviceManagementInfo _
                                           , ByRef dest As DRADEVIO.bt.psa.v4.BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo) _
                                           As DRADEVIO.bt.psa.v4.BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            ' Because dest is ByRef, the caller's variable also receives the newly created object.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            With dest

            End With

            Return dest
        End Function
    End Class
End Namespace
