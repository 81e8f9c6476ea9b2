' Converts V2.3 backup device-management information to V3.0 by passing source and the ByRef dest
' unchanged to the v3 library's matching ConvertItem and returning its result.
Imports KOM = DRADEVIO.bt.psa.v2.BackupV23.MfpData.DeviceManagement
Imports KM = DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement

Namespace V23toV30.DeviceManagement

    Public Class CDeviceManagementInfo

        Public Shared Function ConvertItem(ByVal source As KOM.CBackupDeviceManagementInfo, ByRef dest As KM.CBackupDeviceManagementInfo) As KM.CBackupDeviceManagementInfo
            Return v3.DataConvertV30.UnityToUnity.V23toV30.DeviceManagement.CDeviceManagementInfo.ConvertItem(source, dest)
        End Function

    End Class

End Namespace
