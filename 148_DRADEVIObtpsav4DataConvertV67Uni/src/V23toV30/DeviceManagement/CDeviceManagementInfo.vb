' Converts the device management information of a V23 backup to its V30 backup form by forwarding
' to the v3 library's V23toV30 converter and returning its result.
Namespace V23toV30.DeviceManagement
Public Class CDeviceManagementInfo

#Region "変換処理"
    Public Shared Function ConvertItem(ByVal source As v2.BackupV23.MfpData.DeviceManagement.CBackupDeviceManagementInfo _
                                , ByRef dest As v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo
        Return v3.DataConvertV30.UnityToUnity.V23toV30.DeviceManagement.CDeviceManagementInfo.ConvertItem(source, dest)
    End Function
#End Region

End Class
End Namespace
