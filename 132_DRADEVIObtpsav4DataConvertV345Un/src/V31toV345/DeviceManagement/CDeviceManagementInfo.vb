' Converts backup device-management info from version 3.1 to 3.4. ConvertItem returns dest,
' creating an empty one when Nothing is passed, and the caller also receives it through ByRef.
Namespace V31toV345.DeviceManagement

    Public Class CDeviceManagementInfo

        '''<summary>
        '''Conversion of object form version 3.1 to version 3.4(Object -> Object)
        '''</summary>
        Public Shared Function ConvertItem(ByVal source As v3.BackupV31.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            If dest Is Nothing Then dest = New BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo()

            With dest
            End With

            Return dest

        End Function


    End Class

End Namespace
