' Ensures a V612 backup device-management object exists and hands it back. When the caller passes
' Nothing, a new one is created and stored through the ByRef dest; no field is copied from source.
Imports OUTV40 = DRADEVIO.bt.psa.v4.BackupV40
Imports OUTV612 = DRADEVIO.bt.psa.v4.BackupV612
Imports OB40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports OB612 = DRADEVIO.bt.psa.v4.DataObjectV612
Namespace V40toV612.DeviceManagement
Public Class CDeviceManagementInfo

#Region "機器管理情報設定情報設定 ConvertItem()"
    ''' <summary>
    ''' 機器管理情報設定情報設定
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As OUTV40.MfpData.DeviceManagement.CBackupDeviceManagementInfo _
                                       , ByRef dest As OUTV612.MfpData.DeviceManagement.CBackupDeviceManagementInfo _
                                       ) As OUTV612.MfpData.DeviceManagement.CBackupDeviceManagementInfo

        ' NULLチェック
        If (dest Is Nothing) Then
            ' NULLの時、メモリを確保
            dest = New OUTV612.MfpData.DeviceManagement.CBackupDeviceManagementInfo()
        End If

        ' コレクションアイテム設定
        With dest

            '終端処理
        End With

        ' The returned object is the same instance now held in the caller's dest variable.
        Return dest

    End Function
#End Region

End Class
End Namespace
