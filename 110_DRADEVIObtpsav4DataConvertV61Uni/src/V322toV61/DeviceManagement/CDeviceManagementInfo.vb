' ConvertItem fills dest in place through ByRef, creating it first when the caller passes Nothing,
' and returns that same instance.
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter

Namespace V322toV61.DeviceManagement

Public Class CDeviceManagementInfo

    Public Shared Function ConvertItem _
                            ( _
                                ByVal source As BackupV322.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                ByRef dest As BackupV61.MfpData.DeviceManagement.CBackupDeviceManagementInfo _
                             ) As BackupV61.MfpData.DeviceManagement.CBackupDeviceManagementInfo

        ' Because dest is ByRef, the caller's variable also receives the new instance.
        If dest Is Nothing Then dest = New BackupV61.MfpData.DeviceManagement.CBackupDeviceManagementInfo

        With dest

        End With

        Return dest

    End Function

End Class

End Namespace
