Namespace V32toV40.DeviceManagement
    ''' <summary>
    ''' Works on backup records rather than data objects. dest is ByRef, so a replacement made by
    ''' the shared converter reaches the caller.
    ''' </summary>
    Public Class CDeviceManagementInfo
        ''' <summary>Convert and update destination data from source</summary>
        ''' <param name="source">CBackupDeviceManagementInfo V32 convert from</param>
        ''' <param name="dest">CBackupDeviceManagementInfo V40 will update data, if create new, parameter is nothing</param>
        ''' <returns>CBackupDeviceManagementInfo V40 after update</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.BackupV32.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.BackupV40.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As DRADEVIO.bt.psa.v4.BackupV40.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V32toV40.DeviceManagement.CDeviceManagementInfo.ConvertItem(source, dest)
        End Function
    End Class
End Namespace
