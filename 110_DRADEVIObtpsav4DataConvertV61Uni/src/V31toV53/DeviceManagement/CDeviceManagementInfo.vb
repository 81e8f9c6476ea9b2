' Maps the V31 device-management backup record to its V53 type. No field is copied, so the result
' is the caller's dest unchanged or, when dest is Nothing, a new default instance also written
' back through ByRef.
Option Explicit On
Option Strict On

Namespace V31toV53.DeviceManagement
    Public Class CDeviceManagementInfo
        Public Overloads Shared Function ConvertItem(ByVal source As v3.BackupV31.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                          ByRef dest As v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            If dest Is Nothing Then dest = New v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            With dest
            End With
            Return dest
        End Function
    End Class
End Namespace
