' Produces the V69 backup device-management info for a V32 one: ConvertItem creates the
' destination when the caller passes Nothing, and because dest is ByRef the caller's variable and
' the returned value are the same object.
Imports DRADEVIO.bt.psa.v3.BackupV32.MfpData.DeviceManagement
Imports DRADEVIO.bt.psa.v4.BackupV69.MfpData.DeviceManagement

Namespace V32toV69.DeviceManagement

    Public Class CDeviceManagementInfo
        ''' <summary>
        ''' DeviceManagementInfo Convert
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v3.BackupV32.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As v4.BackupV69.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As v4.BackupV69.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            If dest Is Nothing Then
                dest = New v4.BackupV69.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If

            With dest

            End With
            Return dest
        End Function
    End Class
End Namespace
