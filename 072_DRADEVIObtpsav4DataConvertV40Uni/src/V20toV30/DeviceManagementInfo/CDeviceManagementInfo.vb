' Declares a shared function with the signature of a 2.0-to-3.0 converter for backed-up device
' management information.
Imports DRADEVIO.bt.psa.v2.Backup.MfpData.DeviceManagement
Imports DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement
Imports DRADEVIO.bt.psa.v3.BackupV32.MfpData.DeviceManagement
Imports DRADEVIO.bt.psa.v4.BackupV40.MfpData.DeviceManagement

Namespace V20toV30.DeviceManagementInfo
    Public Class CDeviceManagementInfo
        ''' <summary>
        ''' Dto2Dto
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v2.Backup.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                  ByRef dest As v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            ' Nothing is returned for any input, and neither source nor dest is read or assigned.
            Return Nothing
        End Function
    End Class
End Namespace
