Imports V53Backup = DRADEVIO.bt.psa.v4.BackupV53
Imports V32Backup = DRADEVIO.bt.psa.v3.BackupV32

Namespace V32toV53.DeviceManagement
Public Class CDeviceManagementInfo
    ''' <summary>
    '''  Convert Device Management Info Setting
    ''' </summary>
    ''' <param name="source">Data before convert</param>
    ''' <param name="dest">Data after convert</param>
    ''' <returns>Data after convert</returns>
    ''' <remarks>
    ''' </remarks>
    Public Shared Function ConvertItem(ByVal source As V32Backup.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As V53Backup.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As V53Backup.MfpData.DeviceManagement.CBackupDeviceManagementInfo

        ' dest is ByRef, so passing Nothing hands the new instance back to the caller's variable.
        ' An existing object is reused, and that same instance is returned.
        If dest Is Nothing Then
            dest = New V53Backup.MfpData.DeviceManagement.CBackupDeviceManagementInfo
        End If

        With dest

        End With

        Return dest
    End Function

End Class
End Namespace
