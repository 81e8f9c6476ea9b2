' Provides the V30-to-V53 conversion step for device management backup data; ConvertItem makes
' sure a V53 destination exists and returns it without copying anything from source.
Namespace V30toV53.DeviceManagement
    ''' <summary>
    ''' 管理機能情報をV53に変換するクラス
    ''' </summary>
    Public Class CDeviceManagementInfo
        ''' <summary>
        ''' dest is ByRef, so a caller that passes Nothing gets the new object both as the return
        ''' value and in its own variable.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                           ByRef dest As v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            If (dest Is Nothing) Then
                dest = New v4.BackupV53.MfpData.DeviceManagement.CBackupDeviceManagementInfo()
            End If

            With dest
            End With
            Return dest

        End Function
    End Class
End Namespace
