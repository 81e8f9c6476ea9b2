' Returns a V52 backup device-management object: it creates one when dest is Nothing and copies no
' field from source.
Namespace V34tov52.DeviceManagement
    Public Class CDeviceManagementInfo

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.BackupV52.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As DRADEVIO.bt.psa.v4.BackupV52.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            ' dest is ByRef, so the caller's variable also receives the new instance.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.BackupV52.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            With dest
                ' Nothing
            End With

            Return dest
        End Function

    End Class
End Namespace
