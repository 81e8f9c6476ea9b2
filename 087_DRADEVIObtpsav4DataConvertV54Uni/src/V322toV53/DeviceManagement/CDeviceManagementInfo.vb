' Produces the V53 backup device management record for a V322 one; the destination is created when
' needed, but no fields are copied from the source.
Namespace V322toV53.DeviceManagement
    Public Class CDeviceManagementInfo
        ''' <summary>
        ''' デバイス管理情報を設定する
        ''' </summary>
        ''' <param name="source">変換元デバイス情報</param>
        ''' <param name="dest">変換先デバイス情報</param>
        Public Shared Function ConvertItem(ByVal source As BackupV322.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                          ByRef dest As BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo) _
                    As BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            ' dest is ByRef, so when it is Nothing the caller's variable receives the new object
            ' as well as the return value.
            If dest Is Nothing Then dest = New BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            With (dest)
            End With
            Return dest
        End Function

    End Class
End Namespace
