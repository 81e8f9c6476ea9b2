' Ensures a V4.0 backup device management object exists and returns it. When dest is Nothing a new
' one is created, and because dest is ByRef it is also stored in the caller's variable; no values
' are read from source.
Imports DRADEVIO.bt.psa.v4.DataObjectV40

Namespace V31toV40.DeviceManagement
Public Class CDeviceManagementInfo

    ''' <summary>
    ''' １）デバイス管理情報の変換をする【未使用】
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks>UnityMgtV32用に新規作成</remarks>
    Public Shared Function ConvertItem(ByVal source As v3.BackupV31.MfpData.DeviceManagement.CBackupDeviceManagementInfo _
                                       , ByRef dest As v4.BackupV40.MfpData.DeviceManagement.CBackupDeviceManagementInfo) _
                                        As v4.BackupV40.MfpData.DeviceManagement.CBackupDeviceManagementInfo

        If dest Is Nothing Then

            dest = New BackupV40.MfpData.DeviceManagement.CBackupDeviceManagementInfo

        End If

        With dest

        End With

        Return dest
    End Function
End Class
End Namespace
