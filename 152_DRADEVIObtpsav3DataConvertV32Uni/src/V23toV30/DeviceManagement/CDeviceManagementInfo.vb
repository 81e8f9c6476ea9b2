' Forwards V23-to-V30 conversion of backed-up device-management info to the same-named converter
' in DataConvertV30.UnityToUnity.V23toV30.DeviceManagement. It passes source and the ByRef dest
' unchanged and returns that converter's result.
Namespace V23toV30.DeviceManagement
Public Class CDeviceManagementInfo
    ''' <summary>Convert函数体</summary>
    ''' <param name="source">原数据</param>
    ''' <param name="dest">目标数据，将被覆盖</param>
    ''' <returns>目标数据</returns>
    Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.BackupV23.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                                 ByRef dest As DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.DeviceManagement.CDeviceManagementInfo.ConvertItem(source, dest)
    End Function

End Class
End Namespace
