' Conversion entry point for backup device-management info. ConvertItem creates the destination
' when the caller passes Nothing and hands that same instance back through both the ByRef
' parameter and the return value.
Namespace V40toV54.DeviceManagement
Public Class CDeviceManagementInfo

#Region "コンバートメソッド"

    Public Shared Function ConvertItem( _
                                            ByVal source As BackupV40.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                            ByRef dest As BackupV54.MfpData.DeviceManagement.CBackupDeviceManagementInfo _
                                      ) As BackupV54.MfpData.DeviceManagement.CBackupDeviceManagementInfo

        If dest Is Nothing Then
            dest = New BackupV54.MfpData.DeviceManagement.CBackupDeviceManagementInfo
        End If

        With dest


        End With

        Return dest
    End Function

#End Region

End Class
End Namespace
