' Makes sure a V71 device-management backup object exists for the conversion. It creates one when
' dest is Nothing and returns that same reference.
Imports DRADEVIO.bt.psa.v4.BackupV71

Namespace V30toV71.DeviceManagement

    Public Class CDeviceManagementInfo

        Public Shared Function ConvertItem _
        (ByVal source As DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
          ByRef dest As v4.BackupV71.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As v4.BackupV71.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            ' Because dest is ByRef, the object created here also replaces Nothing in the caller's
            ' variable.
            If dest Is Nothing Then

                dest = New v4.BackupV71.MfpData.DeviceManagement.CBackupDeviceManagementInfo()
            End If

            Return dest

        End Function

    End Class

End Namespace
