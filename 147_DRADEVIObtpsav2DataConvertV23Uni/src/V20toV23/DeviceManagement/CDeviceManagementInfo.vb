' Supplies the V23 backup device-management info object for a V20 one, creating it when the
' caller's ByRef target is Nothing and returning that same instance.
Option Strict On
Option Explicit On
Option Infer Off

Namespace V20toV23.DeviceManagement
Public Class CDeviceManagementInfo

    Public Shared Function ConvertItem(ByVal objV20BackupDeviceManagementInfo As DRADEVIO.bt.psa.v2.Backup.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                      ByRef objV23BackupDeviceManagementInfo As DRADEVIO.bt.psa.v2.BackupV23.MfpData.DeviceManagement.CBackupDeviceManagementInfo) _
                      As DRADEVIO.bt.psa.v2.BackupV23.MfpData.DeviceManagement.CBackupDeviceManagementInfo

        ' Because the target is ByRef, a new instance created here is also stored in the caller's
        ' variable.
        If (objV23BackupDeviceManagementInfo Is Nothing) Then
            objV23BackupDeviceManagementInfo = New DRADEVIO.bt.psa.v2.BackupV23.MfpData.DeviceManagement.CBackupDeviceManagementInfo
        End If

        With objV23BackupDeviceManagementInfo


        End With

        Return objV23BackupDeviceManagementInfo

    End Function

End Class
End Namespace
