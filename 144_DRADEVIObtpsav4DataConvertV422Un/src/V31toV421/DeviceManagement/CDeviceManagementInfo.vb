' Provides the V31 to V421 converter for the device management backup record, following the same
' ByRef destination pattern as the other converters.
Imports DRADEVIO.bt.psa.v3

Namespace V31toV421.DeviceManagement
    Public Class CDeviceManagementInfo

#Region " Convert V31 Device Management to V42 "
        Public Shared Function ConvertItem( _
            ByVal source As BackupV31.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
            ByRef dest As BackupV421.MfpData.DeviceManagement.CBackupDeviceManagementInfo) _
            As BackupV421.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            ' The given destination is reused, or a new one is created when none is passed. That
            ' same object is returned.
            If dest Is Nothing Then dest = New BackupV421.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            With dest

            End With

            Return dest
        End Function

#End Region

    End Class
End Namespace
