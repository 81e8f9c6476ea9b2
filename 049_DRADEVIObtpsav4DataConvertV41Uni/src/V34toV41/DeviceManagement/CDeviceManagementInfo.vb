' Returns the caller's V41 backup device-management info, creating an empty one when Nothing is
' passed by reference so the caller's variable receives it; no member of the V34 source is read or
' copied.
Namespace V34toV41.DeviceManagement
    Public Class CDeviceManagementInfo
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As DRADEVIO.bt.psa.v4.BackupV41.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As DRADEVIO.bt.psa.v4.BackupV41.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.BackupV41.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If

            With dest
            End With

            Return dest
        End Function
    End Class
End Namespace
