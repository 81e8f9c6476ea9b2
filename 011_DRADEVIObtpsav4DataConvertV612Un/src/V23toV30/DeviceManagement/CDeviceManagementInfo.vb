Imports MBackup = DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement
Namespace V23toV30.DeviceManagement

    ''' <summary>
    ''' Class convert data device management info
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CDeviceManagementInfo

        ''' <summary>
        ''' Function change object value
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v2.BackupV23.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            ' Forwards unchanged to the v3 converter. Source and dest come from the BackupV23 and
            ' BackupV30 namespaces, not from the DataObject types used by the other converters.
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.DeviceManagement.CDeviceManagementInfo.ConvertItem(source, dest)

        End Function

    End Class
End Namespace
