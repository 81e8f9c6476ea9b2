
' Converts backup device management info from BackupV30 MfpData types to BackupV34 ones. It does
' this through DataConvertV34's V30toV34.DeviceManagement.CDeviceManagementInfo.
Namespace V30toV34.DeviceManagement
    ''' <summary>
    ''' Forwards to the v4 DataConvertV34 class of the same name.
    ''' </summary>
    Public Class CDeviceManagementInfo

        ''' <summary>
        ''' This converter uses the BackupV30 and BackupV34 types rather than the DataObject types.
        ''' dest is ByRef.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As Global.DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As Global.DRADEVIO.bt.psa.v4.BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As Global.DRADEVIO.bt.psa.v4.BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V30toV34.DeviceManagement.CDeviceManagementInfo.ConvertItem(source, dest)
        End Function

    End Class
End Namespace
