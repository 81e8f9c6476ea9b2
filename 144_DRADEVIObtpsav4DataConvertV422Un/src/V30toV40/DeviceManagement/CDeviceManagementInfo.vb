
' Forwards V3.0-to-V4.0 conversion of backup device management information to the DataConvertV40
' library. Its types come from the backup namespaces rather than the data object ones.
Namespace V30toV40.DeviceManagement
    ''' <summary>
    ''' Forwards to the v4 DataConvertV40 class of the same name.
    ''' </summary>
    Public Class CDeviceManagementInfo

        ''' <summary>
        ''' dest is passed ByRef as received, so an object the library assigns can reach the caller
        ''' when the library parameter is also ByRef.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As Global.DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As Global.DRADEVIO.bt.psa.v4.BackupV40.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As Global.DRADEVIO.bt.psa.v4.BackupV40.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.DeviceManagement.CDeviceManagementInfo.ConvertItem(source, dest)
        End Function

    End Class
End Namespace
