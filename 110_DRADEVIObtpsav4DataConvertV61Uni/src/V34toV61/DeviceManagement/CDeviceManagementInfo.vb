' Returns a V61 device-management-info backup object for a V34 one, reusing the caller's instance
' when given and creating one otherwise; no value is read from source.
Namespace V34toV61.DeviceManagement
    ''' <summary>
    ''' バックアップ　MfpData=DeviceManagement=DeviceManagementInfo情報変換処理
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CDeviceManagementInfo
        ''' <summary>
        ''' バックアップ　MfpData=DeviceManagement=DeviceManagementInfo情報変換処理
        ''' </summary>
        ''' <param name="source">バックアップデータインスタンス</param>
        ''' <param name="dest">アウトプット設定インスタンス</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                    ByRef dest As BackupV61.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As BackupV61.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            ' dest is ByRef, so an instance created here also reaches the caller through the
            ' argument, not only through the return value.
            If (dest Is Nothing) Then
                'アウトプット設定インスタンスの生成
                dest = New BackupV61.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            End If

            With dest

            End With

            Return dest
        End Function
    End Class
End Namespace
