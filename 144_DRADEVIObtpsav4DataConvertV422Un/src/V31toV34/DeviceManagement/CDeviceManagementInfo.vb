' Supplies the v34 device-management backup object for a conversion. When the caller passes
' Nothing, a new empty object is created and stored back through the ByRef argument, and the same
' object is also returned, so callers may use either.
Imports v31 = DRADEVIO.bt.psa.v3
Imports v34 = DRADEVIO.bt.psa.v4

Namespace V31toV34.DeviceManagement
    Public Class CDeviceManagementInfo

        Public Shared Function ConvertItem( _
           ByVal source As v31.BackupV31.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
           ByRef dest As v34.BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo _
           ) As v34.BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            If (dest Is Nothing) Then
                dest = New v34.BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If

            Return dest

        End Function
    End Class
End Namespace
