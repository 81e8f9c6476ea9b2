' Supplies the destination for converting V31 backup device-management info to V53: ConvertItem
' creates one when the caller's ByRef destination is Nothing, hands it back through both that
' argument and the return value, and copies no values from the source.
Namespace V31toV53.DeviceManagement
Public Class CDeviceManagementInfo

#Region "ConvertItem方法群"

    Public Shared Function ConvertItem( _
                    ByVal source As v3.BackupV31.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                    ByRef dest As v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo _
                    ) As v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
        If dest Is Nothing Then dest = New v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo()

        With dest
        End With

        Return dest
    End Function
#End Region

End Class
End Namespace
