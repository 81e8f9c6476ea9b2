' Converts device management backup info from V40 to V422 by making sure a destination object
' exists and handing it back, without reading anything from the source.
Namespace V40toV422.DeviceManagement
    ''' --------------------------------------------------------------
    ''' <summary>
    '''   DeviceManagementInfo クラスを変換
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' --------------------------------------------------------------
    Public Class CDeviceManagementInfo

        Public Shared Function ConvertItem(ByVal source As BackupV40.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As BackupV422.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As BackupV422.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            If (dest Is Nothing) Then
                dest = New BackupV422.MfpData.DeviceManagement.CBackupDeviceManagementInfo 'New
            End If

            '-----------------------------------------------------------
            ' V41 解析時、Gcofficeの内容を継承することになったため、
            ' Nothing設定処理は行わない。
            '-----------------------------------------------------------
            With dest
            End With

            ' Because the With block is empty, a dest passed in by the caller comes back with all
            ' its values kept.
            Return dest
        End Function

    End Class
End Namespace
