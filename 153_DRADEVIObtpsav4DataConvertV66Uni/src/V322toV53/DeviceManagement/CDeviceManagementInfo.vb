' Produces the V53 backup device-management info for one conversion step. ConvertItem reuses the
' caller's dest when one is given and creates a new one otherwise. Because dest is ByRef, the
' caller's variable ends up holding the same object that is returned; no source values are copied
' into it.
Imports backupData = DRADEVIO.bt.psa.v4.BackupV322
Imports backupv4 = DRADEVIO.bt.psa.v4.BackupV53

Namespace V322toV53.DeviceManagement
    Public Class CDeviceManagementInfo

        ''' <summary>
        ''' CBackupDeviceManagementInfoを変換する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As backupData.MfpData.DeviceManagement.CBackupDeviceManagementInfo _
                                         , ByRef dest As backupv4.MfpData.DeviceManagement.CBackupDeviceManagementInfo _
                                         ) As backupv4.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            If dest Is Nothing Then
                dest = New backupv4.MfpData.DeviceManagement.CBackupDeviceManagementInfo()
            End If

            With dest

            End With

            Return dest

        End Function

    End Class
End Namespace
