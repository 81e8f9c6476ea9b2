' Ensures a V54 device-management backup object exists and returns it. dest is ByRef, so a Nothing
' passed in is replaced by a new object, and nothing from source is copied into it.
Namespace V322toV54.DeviceManagement
    Public Class CDeviceManagementInfo
        Public Shared Function ConvertItem(ByVal source As BackupV322.MfpData.DeviceManagement.CBackupDeviceManagementInfo _
                , ByRef dest As BackupV54.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As BackupV54.MfpData.DeviceManagement.CBackupDeviceManagementInfo

#Region "変更しない"


            If dest Is Nothing Then
                dest = New BackupV54.MfpData.DeviceManagement.CBackupDeviceManagementInfo()
            End If

            With dest

            End With

#End Region

            Return dest
        End Function

    End Class
End Namespace
