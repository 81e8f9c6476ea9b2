' Provides a ConvertItem for the device management backup record that returns the caller's
' destination object, or a new one when none is given.
Namespace V30toV54.DeviceManagement
    ''' <summary>
    ''' CDeviceManagementInfo
    ''' </summary>
    Public Class CDeviceManagementInfo
        Public Overloads Shared Function ConvertItem(ByVal source As v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                                     ByRef dest As v4.BackupV54.MfpData.DeviceManagement.CBackupDeviceManagementInfo _
                                                     ) As v4.BackupV54.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            ' Because dest is ByRef, a newly created object also reaches the caller's variable,
            ' not just the return value.
            If dest Is Nothing Then dest = New v4.BackupV54.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            With dest
            End With
            Return dest
        End Function

    End Class
End Namespace
