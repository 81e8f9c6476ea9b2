Namespace V31toV55.DeviceManagement

    Public Class CDeviceManagementInfo

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.BackupV31.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As DRADEVIO.bt.psa.v4.BackupV55.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As DRADEVIO.bt.psa.v4.BackupV55.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            ' A caller-supplied dest is returned as is; only a Nothing dest is replaced by a new
            ' instance, which is also written back through ByRef.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.BackupV55.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If

            ' 存在しないデータは上書きしない
            With dest
            End With

            Return dest

        End Function


    End Class
End Namespace
