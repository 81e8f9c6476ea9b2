' Converts the V30 backup device-management info into its V61 counterpart. No fields are carried
' over, so the only effect is to make sure a V61 instance exists.
Namespace V30toV61.DeviceManagement
    ''' <summary>
    ''' デバイス管理情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CDeviceManagementInfo

        ''' <summary>
        ''' ドメインリスト
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest">移行先クラス</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As v3.BackupV30.MfpData.DeviceManagement.CBackupDeviceManagementInfo, _
                                                     ByRef dest As v4.BackupV61.MfpData.DeviceManagement.CBackupDeviceManagementInfo _
                                                     ) As v4.BackupV61.MfpData.DeviceManagement.CBackupDeviceManagementInfo

            ' dest is ByRef, so when the caller passes Nothing its own variable also receives the
            ' new instance. A supplied instance is returned as it was given.
            If dest Is Nothing Then
                dest = New v4.BackupV61.MfpData.DeviceManagement.CBackupDeviceManagementInfo()
            End If
            With dest
                'なし
            End With

            Return dest
        End Function
    End Class
End Namespace
