' Converts backed-up device management information from the V40 backup format to the V34 backup
' format. Source and dest are forwarded to the DataConvertV34 class of the same name, and its
' result is returned unchanged.
Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v4.BackupV40
Imports DRADEVIO.bt.psa.v4.BackupV34

Namespace V40toV34.DeviceManagement
    Public Class CDeviceManagementInfo

        Public Shared Function ConvertItem( _
                    ByVal source As BackupV40.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                    ByRef dest As BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo _
                    ) As BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV34.DeviceManagement.CDeviceManagementInfo.ConvertItem(source, dest)

        End Function

    End Class
End Namespace
