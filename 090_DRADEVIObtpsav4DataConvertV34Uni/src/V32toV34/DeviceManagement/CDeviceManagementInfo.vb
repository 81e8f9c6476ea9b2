' Returns the caller's V34 device-management backup object, or a new one if it is Nothing. The
' With block assigns no members and the source argument is never read.
Namespace V32toV34.DeviceManagement
    Public Class CDeviceManagementInfo


        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.BackupV32.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As DRADEVIO.bt.psa.v4.BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As DRADEVIO.bt.psa.v4.BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo()
            End If

            With dest
            End With

            Return dest
        End Function


    End Class
End Namespace
