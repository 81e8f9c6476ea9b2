' Converts backup device-management info from the V40 backup model to the V62 one. No member needs
' copying, so the conversion only makes sure a target object exists.
Namespace V40toV62.DeviceManagement
''' <summary>
''' バックアップ情報のコンバートクラス
''' </summary>
''' <remarks></remarks>
Public Class CDeviceManagementInfo

    ''' <summary>
    ''' CBackupDeviceManagementInfoクラスのコンバート
    ''' </summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <param name="dest">変換先オブジェクト</param>
    ''' <returns>変換後オブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As BackupV40.MfpData.DeviceManagement.CBackupDeviceManagementInfo, ByRef dest As BackupV62.MfpData.DeviceManagement.CBackupDeviceManagementInfo) As BackupV62.MfpData.DeviceManagement.CBackupDeviceManagementInfo
        ' Because dest is ByRef, a new object created here is also written back to the caller's
        ' variable, and that same instance is returned.
        If dest Is Nothing Then
            dest = New BackupV62.MfpData.DeviceManagement.CBackupDeviceManagementInfo
        End If

        With dest
            ' 変換作業は不要
        End With

        Return dest
    End Function

End Class
End Namespace
