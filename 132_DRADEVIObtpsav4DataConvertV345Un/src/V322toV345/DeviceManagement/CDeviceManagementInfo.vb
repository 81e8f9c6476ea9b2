' Converts backup device-management info from the V322 to the V34 backup type; ConvertItem only
' makes sure a destination object exists, creating one when the caller passes Nothing, and returns
' it without reading source.
Imports DataObjectV322 = DRADEVIO.bt.psa.v4.DataObjectV322
Imports BackupV322 = DRADEVIO.bt.psa.v4.BackupV322
Imports BackupV34 = DRADEVIO.bt.psa.v4.BackupV34

Namespace V322toV345.DeviceManagement
Public Class CDeviceManagementInfo
    Shared Function ConvertItem(ByVal source As BackupV322.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                             ByRef dest As BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo) _
                             As BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo
        ' Because dest is ByRef, a newly created object also replaces the caller's Nothing
        ' variable.
        If dest Is Nothing Then
            dest = New BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo
        End If

        With dest
        End With

        Return dest
    End Function
End Class
End Namespace
