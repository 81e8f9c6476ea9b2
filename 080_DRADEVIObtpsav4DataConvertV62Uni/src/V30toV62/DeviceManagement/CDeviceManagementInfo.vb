' Ensures a V62 backup device-management info object exists, creating one when dest is Nothing,
' and returns it; because dest is ByRef, the caller's variable also receives it.
Imports DRADEVIO.bt.psa.v4.BackupV62.MfpData.DeviceManagement

Namespace V30toV62.DeviceManagement

Public Class CDeviceManagementInfo

    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As CBackupDeviceManagementInfo) As CBackupDeviceManagementInfo

        If dest Is Nothing Then
            dest = New CBackupDeviceManagementInfo
        End If

        With dest

        End With
        Return dest
    End Function

End Class

End Namespace
