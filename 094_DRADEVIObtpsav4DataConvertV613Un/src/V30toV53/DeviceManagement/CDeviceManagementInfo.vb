' Returns the version 5.3 device-management backup object for a conversion, creating it when the
' caller passes none; nothing is read from the version 3.0 source.
Option Strict Off
Option Explicit On
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.DeviceManagement

Namespace V30toV53.DeviceManagement
    Public Class CDeviceManagementInfo

        Public Shared Function ConvertItem( _
            ByVal source As DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
            ByRef dest As DRADEVIO.bt.psa.v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo) _
            As DRADEVIO.bt.psa.v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            ' Because dest is ByRef, a newly created object reaches the caller's variable as well
            ' as the return value.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            Return dest

        End Function
    End Class
End Namespace
