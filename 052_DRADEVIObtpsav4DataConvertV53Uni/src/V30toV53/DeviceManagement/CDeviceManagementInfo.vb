' Supplies the V53 backup device-management object for the V30-to-V53 conversion: when the caller
' passes Nothing, a new one is created, written back through the ByRef dest and returned.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4

Namespace V30toV53.DeviceManagement

    Public Class CDeviceManagementInfo
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                ByRef dest As DRADEVIO.bt.psa.v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As DRADEVIO.bt.psa.v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If

            With dest
            End With

            Return dest
        End Function

    End Class
End Namespace
