Namespace V31toV69.DeviceManagement
Public Class CDeviceManagementInfo

    ''' <summary>
    ''' Function name: ConvertItem
    ''' Description: Convert Device Management Info object
    ''' Create User: v4 Developer Team
    ''' Create Date: 11 Jan, 2011
    ''' Change History:
    '''     2012/01/11
    ''' </summary>
    ''' <param name="source">source object</param>
    ''' <param name="dest">destination object</param>
    ''' <returns>destination object</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.BackupV31.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As DRADEVIO.bt.psa.v4.BackupV69.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As DRADEVIO.bt.psa.v4.BackupV69.MfpData.DeviceManagement.CBackupDeviceManagementInfo
        ' dest is ByRef. When the caller passes Nothing, the new object is written back to the
        ' caller's variable as well as returned; otherwise the caller's own object is returned.
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.BackupV69.MfpData.DeviceManagement.CBackupDeviceManagementInfo

        With dest
        End With
        Return dest
    End Function

End Class
End Namespace
