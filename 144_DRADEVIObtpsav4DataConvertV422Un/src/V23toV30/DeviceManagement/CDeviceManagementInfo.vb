' Forwards a v2.3 backup device management record to the converter under
' v3.DataConvertV30.UnityToUnity.V23toV30.DeviceManagement, which yields the v3.0 backup record;
' dest is passed by reference.
Namespace V23toV30.DeviceManagement
    Public Class CDeviceManagementInfo

        Public Shared Function ConvertItem(ByVal source As v2.BackupV23.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                           ByRef dest As v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            Return v3.DataConvertV30.UnityToUnity.V23toV30.DeviceManagement.CDeviceManagementInfo.ConvertItem(source, dest)
        End Function

    End Class
End Namespace
