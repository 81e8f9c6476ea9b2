' Supplies the V50 device-management backup object for a V30 one, creating it when the caller
' passes Nothing; the result is both returned and left in the caller's ByRef variable.
Option Strict On

Imports V30Backup = DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement
Imports V50Backup = DRADEVIO.bt.psa.v4.BackupV50.MfpData.DeviceManagement

Namespace V30toV50.DeviceManagement
    Public Class CDeviceManagementInfo

        Public Shared Function ConvertItem(ByVal source As V30Backup.CBackupDeviceManagementInfo, ByRef dest As V50Backup.CBackupDeviceManagementInfo) As V50Backup.CBackupDeviceManagementInfo
            If dest Is Nothing Then
                dest = New V50Backup.CBackupDeviceManagementInfo
            End If

            With dest
            End With

            Return (dest)
        End Function

    End Class
End Namespace
