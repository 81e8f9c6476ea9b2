' Converts device management backup info from v3.2 to v4.1. It returns the supplied destination,
' or a new one when Nothing was passed, and reads no values from the source.
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.BackupV41
Imports DRADEVIO.bt.psa.v3.BackupV32
Imports DRADEVIO.bt.psa.v3.BackupV32.MfpData

Namespace V32toV41.DeviceManagement
    Public Class CDeviceManagementInfo

        ''' <summary>
        ''' dest is ByRef, so a caller passing a Nothing variable receives the created object in it;
        ''' source is never read, so it may be Nothing.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.BackupV32.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.BackupV41.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As DRADEVIO.bt.psa.v4.BackupV41.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            'If no destination is specified, create a new object, otherwise update the destination object.
            If (dest Is Nothing) Then dest = New DRADEVIO.bt.psa.v4.BackupV41.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            With dest

            End With
            Return dest
        End Function
    End Class
End Namespace
