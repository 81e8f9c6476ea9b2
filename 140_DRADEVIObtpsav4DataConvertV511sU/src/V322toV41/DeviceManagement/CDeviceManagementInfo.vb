' Converts V322 backup device-management info to its V41 form by forwarding source and the ByRef
' dest to the same-named ConvertItem under DataConvertV41.UnityToUnity.V322toV41.DeviceManagement
' and returning its result.
Imports DRADEVIO.bt.psa.v4.BackupV322.MfpData.DeviceManagement
Imports DRADEVIO.bt.psa.v4.BackupV41.MfpData.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common

Namespace V322toV41.DeviceManagement
    Public Class CDeviceManagementInfo
        Public Shared Function ConvertItem(ByVal source As BackupV322.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As BackupV41.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As BackupV41.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            ' Works on backup-layer types, not the DataObject device types the other converters
            ' use.
            Return DataConvertV41.UnityToUnity.V322toV41.DeviceManagement.CDeviceManagementInfo.ConvertItem(source, dest)
        End Function
    End Class
End Namespace
