' Declares the device management info entry point of the 2.0 to 3.0 conversion path. It takes a
' 2.0 backup record and a 3.0 destination by reference, and returns a 3.0 record.
Imports DeviceV30 = DRADEVIO.bt.psa.v3.BackupV30
Imports DeviceV20 = DRADEVIO.bt.psa.v2.Backup

Namespace V20toV30.DeviceManagementInfo
    Public Class CDeviceManagementInfo

        Public Shared Function ConvertItem(ByVal source As DeviceV20.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As DeviceV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As DeviceV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            Return Nothing
        End Function
    End Class

End Namespace
