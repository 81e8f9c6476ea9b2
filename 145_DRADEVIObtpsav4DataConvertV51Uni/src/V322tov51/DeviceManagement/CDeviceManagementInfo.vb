' Returns the V51 backup device management info passed in, or a new one when none is passed. The
' source is never read and no fields are copied.
Namespace V322tov51.DeviceManagement
    Public Class CDeviceManagementInfo

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.BackupV322.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.BackupV51.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As DRADEVIO.bt.psa.v4.BackupV51.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            ' Because dest is ByRef, the caller's variable also receives the newly created object
            ' when Nothing was passed.
            If (dest Is Nothing) Then
                dest = New BackupV51.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If

            With dest

            End With

            Return dest

        End Function


    End Class
End Namespace
