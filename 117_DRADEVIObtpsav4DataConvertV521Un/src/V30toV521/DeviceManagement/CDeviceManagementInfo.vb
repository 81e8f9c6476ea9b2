' Returns the V521 device-management backup object, creating a new one when the caller passes
' Nothing in dest; because dest is ByRef, the caller's variable also receives that instance, and
' no values are read from source here.
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address
Namespace V30toV521.DeviceManagement
    Public Class CDeviceManagementInfo


        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                         ByRef dest As DRADEVIO.bt.psa.v4.BackupV521.MfpData.DeviceManagement.CBackupDeviceManagementInfo _
                                         ) As DRADEVIO.bt.psa.v4.BackupV521.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.BackupV521.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            With dest
            End With
            Return dest
        End Function

    End Class
End Namespace
