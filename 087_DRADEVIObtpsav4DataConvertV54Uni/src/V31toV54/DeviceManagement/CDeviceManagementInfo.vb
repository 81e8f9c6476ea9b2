' Provides the V31-to-V54 step for the backup device-management info. It hands back dest, creating
' one when the caller passes Nothing, and because dest is ByRef the caller's variable ends up
' holding that same object.
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V31toV54.Common

Namespace V31toV54.DeviceManagement
    Public Class CDeviceManagementInfo

        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.BackupV31.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As BackupV54.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As BackupV54.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            If dest Is Nothing Then
                dest = New BackupV54.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If

            With dest

            End With

            Return dest
        End Function

    End Class
End Namespace
