' Supplies the V32 to V53 conversion entry point for backed-up device management information.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device

Namespace V32toV53.DeviceManagement
    Public Class CDeviceManagementInfo

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.BackupV32.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As DRADEVIO.bt.psa.v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            ' A destination supplied by the caller is returned as given. Only when it is Nothing
            ' is a new V53 object created, and the ByRef parameter then points the caller's
            ' variable at that object too.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If
            With dest
            End With
            Return dest
        End Function

    End Class
End Namespace
