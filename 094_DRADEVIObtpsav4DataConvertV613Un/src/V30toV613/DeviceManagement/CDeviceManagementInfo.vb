' Produces the V613 device-management backup object for a V30 one. It only makes sure a
' destination instance exists, creating one when the ByRef argument is Nothing, and returns it, so
' callers may use either the return value or their updated reference.
Imports DRADEVIO.bt.psa.v3.BackupV30.MfpData
Imports DRADEVIO.bt.psa.v4.BackupV613.MfpData.DeviceManagement

Namespace V30toV613.DeviceManagement
Public Class CDeviceManagementInfo

    ''' <summary>
    ''' convert DeviceManagementInfo
    ''' </summary>
    ''' <param name="source">CBackupDeviceManagementInfo</param>
    ''' <param name="dest">CBackupDeviceManagementInfo</param>
    ''' <returns>CBackupDeviceManagementInfo</returns>

    Public Overloads Shared Function ConvertItem(ByVal source As v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo,
                               ByRef dest As CBackupDeviceManagementInfo) As CBackupDeviceManagementInfo

        If dest Is Nothing Then
            dest = New CBackupDeviceManagementInfo
        End If

        Return dest
    End Function

End Class
End Namespace
