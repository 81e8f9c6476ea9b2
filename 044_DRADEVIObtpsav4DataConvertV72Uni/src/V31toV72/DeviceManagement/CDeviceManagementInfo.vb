' Converts the V31 device-management backup object into the V72 one by making sure a target
' instance exists.
Imports DRADEVIO.bt.psa.v4.BackupV72.MfpData.DeviceManagement
Imports CBackupDeviceManagementInfo_V31 = DRADEVIO.bt.psa.v3.BackupV31.MfpData.DeviceManagement.CBackupDeviceManagementInfo
Namespace V31toV72.DeviceManagement
    Public Class CDeviceManagementInfo

        Public Shared Function ConvertItem _
               (ByVal source As CBackupDeviceManagementInfo_V31, ByRef dest As CBackupDeviceManagementInfo) As CBackupDeviceManagementInfo

            ' dest is ByRef, so an instance created here also reaches the caller's variable. No
            ' value is read from source.
            If dest Is Nothing Then
                dest = New CBackupDeviceManagementInfo
            End If
            Return dest
        End Function

    End Class
End Namespace
