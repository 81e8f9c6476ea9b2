' Converts V34 backup device-management info to V421. It creates dest when Nothing and returns it,
' but copies no fields, so the result holds only what the new or passed object already has.
Namespace V34toV421.DeviceManagement
    Public Class CDeviceManagementInfo

        Public Shared Function ConvertItem(ByVal source As BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                        ByRef dest As BackupV421.MfpData.DeviceManagement.CBackupDeviceManagementInfo) _
                          As BackupV421.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            If dest Is Nothing Then
                dest = New BackupV421.MfpData.DeviceManagement.CBackupDeviceManagementInfo()
            End If


            With dest

            End With
            Return dest
        End Function
    End Class

End Namespace
