' Supplies the v5.3 device-management backup object for a v3.0 one. ConvertItem reuses the
' caller's dest or creates it, then returns it without reading any member of source.
Imports DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement
Imports DRADEVIO.bt.psa.v4.BackupV53.MfpData.DeviceManagement

Namespace V30toV53.DeviceManagement
    Public Class CDeviceManagementInfo

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As DRADEVIO.bt.psa.v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As DRADEVIO.bt.psa.v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            ' Because dest is ByRef, a caller's Nothing variable is also replaced with the new
            ' object.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If

            ' item

            With dest
            End With

            Return dest
        End Function
    End Class
End Namespace
