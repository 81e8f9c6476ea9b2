' Converts the v2.3 backup device-management info to the v3.0 backup type. It passes both
' arguments straight to the bt.psa.v3 V23toV30 DeviceManagement CDeviceManagementInfo.ConvertItem
' and returns that result.
Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device

Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device

Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30
Imports DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V30toV53
Imports DRADEVIO.bt.psa.v2.BackupV23.MfpData.DeviceManagement
Imports DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement

Namespace V23toV30.DeviceManagement

    Public Class CDeviceManagementInfo

        Public Shared Function ConvertItem(ByVal source As bt.psa.v2.BackupV23.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                           ByRef dest As bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            ' dest is ByRef and is forwarded as is, so the caller's variable reflects any object
            ' the callee assigns to it.
            Return bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.DeviceManagement.CDeviceManagementInfo.ConvertItem(source, dest)
        End Function


    End Class

End Namespace
