' Converts V32 backup device-management info to V53 but copies no fields. The result is either the
' caller's dest unchanged or a new empty object when dest is Nothing.
Option Strict Off
Option Explicit On

Imports v4_DataObjectV53 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports v3_BackupV32 = DRADEVIO.bt.psa.v3.BackupV32
Imports v4_BackupV53 = DRADEVIO.bt.psa.v4.BackupV53


Namespace V32toV53.DeviceManagement

    Public Class CDeviceManagementInfo

        Public Shared Function ConvertItem(ByVal source As v3_BackupV32.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As v4_BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As v4_BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            ' dest is ByRef, so a newly created object also reaches the caller's variable.
            If dest Is Nothing Then
                dest = New v4_BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If

            With dest

            End With


            Return dest
        End Function

    End Class

End Namespace
