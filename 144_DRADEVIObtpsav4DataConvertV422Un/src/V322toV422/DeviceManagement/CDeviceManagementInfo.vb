' Converts V322 device-management backup info into its V422 form, reusing dest when the caller
' passes one and creating it when dest is Nothing. No fields are copied from source, so the result
' holds only what dest already had or its constructor defaults.
Namespace V322toV422.DeviceManagement

    Public Class CDeviceManagementInfo
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.BackupV322.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.BackupV422.MfpData.DeviceManagement.CBackupDeviceManagementInfo) _
                                           As DRADEVIO.bt.psa.v4.BackupV422.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.BackupV422.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If

            With dest

            End With
            Return dest

        End Function
    End Class

End Namespace
