' Converts a backed-up device management record from its V23 backup form to its V30 form,
' delegating entirely to the v3 DataConvertV30 namespace.
Imports DRADEVIO.bt.psa.v2.BackupV23.MfpData.DeviceManagement
Imports DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement
Imports V23CBackupDeviceManagementInfo = DRADEVIO.bt.psa.v2.BackupV23.MfpData.DeviceManagement.CBackupDeviceManagementInfo
Imports V30CBackupDeviceManagementInfo = DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo
Imports V30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.DeviceManagement


Namespace V23toV30.DeviceManagement


    Public Class CDeviceManagementInfo
        Public Shared Function ConvertItem(ByVal source As V23CBackupDeviceManagementInfo, _
                                           ByRef dest As V30CBackupDeviceManagementInfo) As V30CBackupDeviceManagementInfo
            ' dest goes on by reference, and the callee's return value is returned as is.
            Return V30.CDeviceManagementInfo.ConvertItem(source, dest)
        End Function


    End Class
End Namespace
