
' Converts backup device management information from the BackupV30 types to the BackupV32 types,
' rather than the DataObject types used elsewhere. It does this by forwarding to DataConvertV32.
Namespace V30toV32.DeviceManagement
    ''' <summary>
    ''' Forwards to the v3 DataConvertV32 class of the same name.
    ''' </summary>
    Public Class CDeviceManagementInfo

        ''' <summary>
        ''' dest is ByRef, so a replacement assigned by the target reaches the caller.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As Global.DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As Global.DRADEVIO.bt.psa.v3.BackupV32.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As Global.DRADEVIO.bt.psa.v3.BackupV32.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V30toV32.DeviceManagement.CDeviceManagementInfo.ConvertItem(source, dest)
        End Function

    End Class
End Namespace
