' Gives the caller a V67 device management backup object for a V34 one. ConvertItem creates the
' object when dest is Nothing and returns it without copying any field from source.
Imports BackupV34 = DRADEVIO.bt.psa.v4.BackupV34
Imports BackupV67 = DRADEVIO.bt.psa.v4.BackupV67
Namespace V34toV67.DeviceManagement
Public Class CDeviceManagementInfo
    Public Shared Function ConvertItem(ByVal source As BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                           ByRef dest As BackupV67.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As BackupV67.MfpData.DeviceManagement.CBackupDeviceManagementInfo
        If dest Is Nothing Then dest = New BackupV67.MfpData.DeviceManagement.CBackupDeviceManagementInfo
        With dest
        End With
        Return dest
    End Function
End Class
End Namespace
