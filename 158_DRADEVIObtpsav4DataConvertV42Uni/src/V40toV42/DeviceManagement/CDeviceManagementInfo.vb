' Returns the V42 backup device-management info passed as dest, or a new one when dest is Nothing.
Imports DRADEVIO.bt.psa.v4.BackupV42
Imports DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V40toV42.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.DeviceManagement

Namespace V40toV42.DeviceManagement
    Public Class CDeviceManagementInfo
        Public Shared Function ConvertItem(ByVal source As BackupV40.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                           ByRef dest As BackupV42.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As BackupV42.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            ' Because dest is ByRef, a created object is also assigned to the caller's variable.
            ' No field of source is read.
            If dest Is Nothing Then dest = New BackupV42.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            With dest
            End With
            Return dest
        End Function
    End Class
End Namespace
