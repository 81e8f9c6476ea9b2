' Produces the V521 backup device-management object from its V34 counterpart, creating the
' destination when the caller passes Nothing and otherwise returning the same instance it
' received.
Namespace V34toV521.DeviceManagement

    Public Class CDeviceManagementInfo

        Public Shared Function ConvertItem(ByVal source As BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                               ByRef dest As BackupV521.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As BackupV521.MfpData.DeviceManagement.CBackupDeviceManagementInfo


            If dest Is Nothing Then
                dest = New BackupV521.MfpData.DeviceManagement.CBackupDeviceManagementInfo()
            End If

            With dest

            End With

            Return dest
        End Function
    End Class

End Namespace
