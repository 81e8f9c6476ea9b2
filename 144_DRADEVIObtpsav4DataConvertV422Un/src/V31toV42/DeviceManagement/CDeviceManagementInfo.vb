' Returns a V4.2 backup device-management info object, creating one when dest is Nothing. Source
' is not read, and no fields are set on dest.
Imports DRADEVIO.bt.psa.v3.BackupV31.MfpData.DeviceManagement
Imports DRADEVIO.bt.psa.v4.BackupV42.MfpData.DeviceManagement

Namespace V31toV42.DeviceManagement
    ''' <summary>
    ''' デバイス管理情報をコピー
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CDeviceManagementInfo
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.BackupV31.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As DRADEVIO.bt.psa.v4.BackupV42.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As DRADEVIO.bt.psa.v4.BackupV42.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            ' dest is ByRef, so a newly made instance replaces the caller's Nothing variable as
            ' well as being returned.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.BackupV42.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If
            With dest

            End With
            Return dest
        End Function
    End Class
End Namespace
