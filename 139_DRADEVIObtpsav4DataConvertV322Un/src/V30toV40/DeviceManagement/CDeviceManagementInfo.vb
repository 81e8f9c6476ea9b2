' Converts a V30 backup device-management record into the V40 backup type. It forwards the source
' and the ByRef destination to CDeviceManagementInfo.ConvertItem under DataConvertV40.UnityToUnity
' and returns that result.
Namespace V30toV40.DeviceManagement
Public Class CDeviceManagementInfo

    Public Shared Shadows Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                ByRef dest As DRADEVIO.bt.psa.v4.BackupV40.MfpData.DeviceManagement.CBackupDeviceManagementInfo) _
                                    As DRADEVIO.bt.psa.v4.BackupV40.MfpData.DeviceManagement.CBackupDeviceManagementInfo
        Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.DeviceManagement.CDeviceManagementInfo.ConvertItem(source, dest)
    End Function

End Class
End Namespace
