' Converts a V30 backup device-management info object into the V421 backup form.
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v4.DataObjectV421
Imports DRADEVIO.bt.psa.v3

Imports DRADEVIO.bt.psa.v4.BackupV421.MfpData.DeviceManagement
Imports DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement

Namespace V30toV421.DeviceManagement

    Public Class CDeviceManagementInfo

        ''' <summary>
        ''' Creates the destination when it is Nothing and returns it. The With block sets nothing,
        ''' so no values are read from source and an existing dest comes back unchanged.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As BackupV421.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As BackupV421.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            If dest Is Nothing Then
                dest = New BackupV421.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If

            With dest

            End With

            Return dest
        End Function
    End Class

End Namespace
