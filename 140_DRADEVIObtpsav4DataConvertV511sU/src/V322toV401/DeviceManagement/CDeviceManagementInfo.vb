' Converts the backup copy of the device-management information from the V322 backup model to the
' V401 backup model, passing through to DataConvertV401's CDeviceManagementInfo.
Namespace V322toV401.DeviceManagement
    Public Class CDeviceManagementInfo

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.BackupV322.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.BackupV401.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As DRADEVIO.bt.psa.v4.BackupV401.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V322toV401.DeviceManagement.CDeviceManagementInfo.ConvertItem(source, dest)

        End Function

    End Class
End Namespace
