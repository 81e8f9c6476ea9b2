' Returns the caller's backup device-management destination, or a new one, without copying any
' fields from the source.
Namespace V32toV322.DeviceManagement
Public Class CDeviceManagementInfo
    ''' <summary>
    ''' Source is never read, so a Nothing source is accepted, and a dest passed in comes back
    ''' unchanged.
    ''' </summary>
    Public Shared Function ConvertItem( _
                ByVal source As DRADEVIO.bt.psa.v3.BackupV32.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                ByRef dest As DRADEVIO.bt.psa.v4.BackupV322.MfpData.DeviceManagement.CBackupDeviceManagementInfo _
            ) As DRADEVIO.bt.psa.v4.BackupV322.MfpData.DeviceManagement.CBackupDeviceManagementInfo
        If (dest Is Nothing) Then
            dest = New DRADEVIO.bt.psa.v4.BackupV322.MfpData.DeviceManagement.CBackupDeviceManagementInfo
        End If

        With dest
        End With

        Return dest
    End Function
End Class
End Namespace
