' Converts the device-management section of a V322 backup into its V69 form. The ByRef dest is
' filled in place and also returned, and when the caller passes Nothing, a new V69 object is
' created and written back through dest. The With block sets no members, so the result carries
' only what dest already held or the constructor defaults.
Namespace V322toV69.DeviceManagement
    Public Class CDeviceManagementInfo
        ''' <summary>
        ''' 器機管理設定のデータクラス相互変換
        ''' </summary>
        ''' <param name="source">変換元クラス</param>
        ''' <param name="dest">変換先クラス</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem( _
                                            ByVal source As BackupV322.MfpData.DeviceManagement. _
                                                            CBackupDeviceManagementInfo, _
                                            ByRef dest As BackupV69.MfpData.DeviceManagement. _
                                                            CBackupDeviceManagementInfo) _
                                                                       As BackupV69.MfpData.DeviceManagement. _
                                                                                            CBackupDeviceManagementInfo

            If dest Is Nothing Then
                dest = New BackupV69.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            End If

            With dest
                'メンバーが増えた場合のみ追加
            End With

            Return dest
        End Function

    End Class
End Namespace
