Namespace V23toV30.DeviceManagement

    ''' <summary>
    ''' Enter Exit Key 専用のバックアップデータ変換
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CDeviceManagementInfo

        ''' <summary>
        ''' CBackupDeviceManagementInfo変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v2.BackupV23.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            ' Works on the backup objects (BackupV23 to BackupV30), not on the DataObject tree
            ' used by the other converters. dest is forwarded unchanged.
            Return v3.DataConvertV30.UnityToUnity.V23toV30.DeviceManagement.CDeviceManagementInfo.ConvertItem(source, dest)

        End Function

    End Class

End Namespace
