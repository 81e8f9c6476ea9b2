' Holds the V2.0 to V3.0 conversion entry point for backed-up device management information, typed
' against the Backup namespaces rather than the device data objects.
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataConvertV30 = DRADEVIO.bt.psa.v4.DataConvertV421
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports BackupV20 = DRADEVIO.bt.psa.v2.Backup
Imports BackupV30 = DRADEVIO.bt.psa.v3.BackupV30

Namespace V20toV30.DeviceManagementInfo
    Public Class CDeviceManagementInfo
        Public Shared Function ConvertItem(ByVal source As BackupV20.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                   ByRef dest As BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo _
                                   ) As BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            ' Neither argument is read and dest is left as it was, so callers always get Nothing
            ' back.
            Return Nothing
        End Function
    End Class
End Namespace
