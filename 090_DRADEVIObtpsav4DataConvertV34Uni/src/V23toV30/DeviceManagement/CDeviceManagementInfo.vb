' Converts version 2.3 backup device-management information to version 3.0 by passing it to the
' same-named v3 DataConvertV30 converter.
Imports DRADEVIO.bt.psa

Imports V23Backup = DRADEVIO.bt.psa.v2.BackupV23.MfpData
Imports V30Backup = DRADEVIO.bt.psa.v3.BackupV30.MfpData

Namespace V23toV30.DeviceManagement
    Public Class CDeviceManagementInfo
        ''' <summary>
        ''' The ByRef dest goes straight to the v3 converter, and its result is returned.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V23Backup.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As V30Backup.DeviceManagement.CBackupDeviceManagementInfo) As V30Backup.DeviceManagement.CBackupDeviceManagementInfo

            '-----------------------------------------------------------------
            ' v40.0で追加項目が入ったので共通化する
            '-----------------------------------------------------------------
            Return v3.DataConvertV30.UnityToUnity.V23toV30.DeviceManagement.CDeviceManagementInfo.ConvertItem(source, dest)

        End Function
    End Class

End Namespace
