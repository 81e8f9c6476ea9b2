Namespace V40toV53.DeviceManagement
Public Class CDeviceManagementInfo
    ''' <summary>
    ''' Convert from V40 to V53
    ''' Version: DBSV4.5 V4.0
    ''' Create date: 2016/02/27
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As BackupV40.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
        ' Makes a new default V53 object when dest is Nothing and hands it back through ByRef. No
        ' field of source is read.
        If dest Is Nothing Then
            dest = New BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
        End If
        With dest
        End With
        Return dest
    End Function
End Class
End Namespace
