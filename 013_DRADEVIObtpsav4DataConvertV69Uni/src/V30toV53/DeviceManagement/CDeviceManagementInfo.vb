' Supplies the v53 device management backup object during v30 to v53 conversion. When the caller
' passes dest, it is returned as given; when dest is Nothing, a new instance is created, stored
' back through the ByRef parameter and returned.
Imports DRADEVIO.bt.psa.v3

Namespace V30toV53.DeviceManagement
    ''' <summary>
    ''' CONVERT CDeviceManagementInfo
    ''' </summary>
    ''' <remarks>
    ''' Creation Date: 2012/07/10
    ''' </remarks>
    Public Class CDeviceManagementInfo
        Public Shared Function ConvertItem(ByVal source As BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            If dest Is Nothing Then dest = New BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            With dest

            End With
            Return dest
        End Function
    End Class
End Namespace
