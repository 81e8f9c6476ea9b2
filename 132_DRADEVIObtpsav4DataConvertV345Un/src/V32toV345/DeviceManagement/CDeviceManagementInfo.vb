' Supplies the V34 device-management backup object for a V32 one, creating it when the caller
' passes Nothing and handing back the same instance through both the ByRef argument and the return
' value.
Namespace V32toV345.DeviceManagement
Public Class CDeviceManagementInfo

#Region "ConvertItems"
    Public Shared Function ConvertItem(ByVal source As V3.BackupV32.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As V4.BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As V4.BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo
        If dest Is Nothing Then dest = New V4.BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo

        With dest
        End With

        Return dest
    End Function

#End Region

End Class
End Namespace
