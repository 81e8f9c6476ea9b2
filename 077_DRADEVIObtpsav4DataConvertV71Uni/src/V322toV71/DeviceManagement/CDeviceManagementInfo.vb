' Turns a V322 device-management backup record into the V71 type without copying any fields from
' the source; it only makes sure a V71 instance exists and hands it back.
Imports OBackup = DRADEVIO.bt.psa.v4.BackupV71.MfpData.DeviceManagement
Imports DRADEVIO.bt.psa.v4.BackupV322.MfpData.DeviceManagement

Namespace V322toV71.DeviceManagement
    Public Class CDeviceManagementInfo

        ''' <summary>
        '''バージョン情報
        '''</summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As CBackupDeviceManagementInfo, ByRef dest As OBackup.CBackupDeviceManagementInfo) As OBackup.CBackupDeviceManagementInfo

            ' dest is ByRef, so a newly created instance also replaces the caller's Nothing
            ' variable.
            If dest Is Nothing Then
                dest = New OBackup.CBackupDeviceManagementInfo()
            End If
            Return dest
        End Function


    End Class
End Namespace
