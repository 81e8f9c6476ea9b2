' Supplies the V32 backup device management info object for a V30 one, creating it when the caller
' passes Nothing and returning it through the ByRef parameter and as the result.
Namespace V30toV32.DeviceManagement
    Public Class CDeviceManagementInfo

        Public Shared Function ConvertItem(ByVal source As BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As BackupV32.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As BackupV32.MfpData.DeviceManagement.CBackupDeviceManagementInfo


            If dest Is Nothing Then
                dest = New BackupV32.MfpData.DeviceManagement.CBackupDeviceManagementInfo()
            End If

            With dest

            End With
            Return dest

        End Function

    End Class

End Namespace
