' Makes sure a V50 device management backup object exists and returns it, without reading any
' value from the source.
Namespace V34toV50.DeviceManagement

    Public Class CDeviceManagementInfo

        Public Shared Function ConvertItem(ByVal _
                                            source As BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                            ByRef dest As BackupV50.MfpData.DeviceManagement.CBackupDeviceManagementInfo) _
                                            As BackupV50.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            ' Because dest is ByRef, a newly created object also reaches the caller's variable.
            If dest Is Nothing Then dest = New BackupV50.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            With dest


            End With
            Return dest

        End Function

    End Class

End Namespace
