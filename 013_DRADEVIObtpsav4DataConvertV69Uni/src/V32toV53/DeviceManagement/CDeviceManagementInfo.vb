' Prepares the V53 device-management backup object for a V32 source, reusing the caller's dest or
' creating one, and returns that same instance.
Namespace V32toV53.DeviceManagement
    Public Class CDeviceManagementInfo

        ''' <summary>
        ''' Convert DataObject from V32 to V53
        ''' </summary>
        ''' <param name="source">[IN] V32 Object</param>
        ''' <returns>V53 Object</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v3.BackupV32.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo) _
                               As v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            ' dest is ByRef, so a newly created object also reaches the caller's variable.
            If dest Is Nothing Then
                dest = New BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo()
            End If

            With dest

            End With

            Return dest
        End Function

    End Class
End Namespace
