' Returns the V7.2 device-management backup object, creating an empty one when dest is Nothing.
' Because dest is ByRef, the caller's variable then holds the same object that is returned.
Option Explicit On
Option Strict On
Namespace V30toV72.DeviceManagement

    Public Class CDeviceManagementInfo
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.BackupV72.MfpData.DeviceManagement.CBackupDeviceManagementInfo) _
            As DRADEVIO.bt.psa.v4.BackupV72.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.BackupV72.MfpData.DeviceManagement.CBackupDeviceManagementInfo()

            Return dest
        End Function

    End Class
End Namespace
