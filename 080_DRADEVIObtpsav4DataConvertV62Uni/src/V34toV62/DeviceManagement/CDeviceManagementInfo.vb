' Supplies an instance of the V62 device-management backup info, creating one when the ByRef dest
' is Nothing so the caller's variable is filled as well, and returns that same object.
Namespace V34toV62.DeviceManagement
Public Class CDeviceManagementInfo

    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                       ByRef dest As DRADEVIO.bt.psa.v4.BackupV62.MfpData.DeviceManagement.CBackupDeviceManagementInfo _
                                       ) As DRADEVIO.bt.psa.v4.BackupV62.MfpData.DeviceManagement.CBackupDeviceManagementInfo

        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.BackupV62.MfpData.DeviceManagement.CBackupDeviceManagementInfo
        End If

        With dest

        End With

        Return dest

    End Function

End Class
End Namespace
