' Converts a V3.0 backup device management info object to the V3.2 backup form. Source and the
' ByRef dest are passed to
' v3.DataConvertV32.UnityToUnity.V30toV32.DeviceManagement.CDeviceManagementInfo.ConvertItem, and
' that call's result is returned unchanged.
Namespace V30toV32.DeviceManagement

    Public Class CDeviceManagementInfo

        Public Shared Function ConvertItem(ByVal source As v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo _
        , ByRef dest As v3.BackupV32.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As v3.BackupV32.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            Dim result As v3.BackupV32.MfpData.DeviceManagement.CBackupDeviceManagementInfo = _
            v3.DataConvertV32.UnityToUnity.V30toV32.DeviceManagement.CDeviceManagementInfo.ConvertItem(source, dest)

            Return result
        End Function


    End Class
End Namespace
