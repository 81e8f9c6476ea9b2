Imports DRADEVIO.bt.psa.v4

Namespace V34toV69.DeviceManagement
    Public Class CDeviceManagementInfo

        ''' <summary>
        ''' DeviceManagementInfo convert from V34 to V69.
        ''' </summary>
        ''' <param name="source">BackupV34 (Source data)</param>
        ''' <param name="dest">BackupV69 (Destination data)</param>
        Public Shared Function ConvertItem(ByVal source As BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As BackupV69.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As BackupV69.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            ' Dest is ByRef, so a Nothing dest is replaced by a new object, and both the caller's
            ' variable and the return value then hold that object.
            If (dest Is Nothing) Then dest = New BackupV69.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            With dest

            End With
            Return dest
        End Function

    End Class
End Namespace
