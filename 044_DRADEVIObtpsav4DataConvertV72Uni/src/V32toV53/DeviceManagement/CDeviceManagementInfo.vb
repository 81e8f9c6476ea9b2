' Makes sure a V53 device management backup object exists for the caller; no fields are read from
' the V32 source.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.BackupV53.MfpData.DeviceManagement

Namespace V32toV53.DeviceManagement
    Public Class CDeviceManagementInfo

        ''' <summary>
        ''' To convert to DeviceManagement class
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As BackupV32.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As CBackupDeviceManagementInfo) As CBackupDeviceManagementInfo

            ' Because dest is ByRef, a new instance created here also replaces the caller's
            ' Nothing variable, not just the return value.
            If (dest Is Nothing) Then
                dest = New CBackupDeviceManagementInfo()
            End If

            Return dest
        End Function

    End Class
End Namespace
