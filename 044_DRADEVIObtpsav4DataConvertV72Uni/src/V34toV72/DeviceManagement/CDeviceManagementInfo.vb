' Produces the V7.2 device-management backup object for the V3.4 → V7.2 move. The source's
' contents are never read, so the result is only an empty or already-existing destination.
Namespace V34toV72.DeviceManagement
''' <summary>
''' 装置管理情報データのコンバートを行う静的クラスです.
''' </summary>
''' <remarks>V3.4 → V7.2の移行（ユニティ移行）時に使用します.</remarks>
Public Class CDeviceManagementInfo
#Region "Method"

    ''' <summary>
    ''' 現状データを返します。現状、内容は空という仕様です.
    ''' </summary>
    ''' <param name="source">[in]コンバート元インスタンス</param>
    ''' <param name="dest">[in/out]コンバート先インスタンス</param>
    ''' <returns>[out]コンバート先インスタンス</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As BackupV34.MfpData.DeviceManagement.CBackupDeviceManagementInfo,
                                       ByRef dest As BackupV72.MfpData.DeviceManagement.CBackupDeviceManagementInfo) _
                                       As BackupV72.MfpData.DeviceManagement.CBackupDeviceManagementInfo

        'BackupV72.MfpData.DeviceManagement.CBackupDeviceManagementInfo生成
        If dest Is Nothing Then dest = New BackupV72.MfpData.DeviceManagement.CBackupDeviceManagementInfo()

        ' Because dest is ByRef, a caller that passed Nothing now holds the same new instance that
        ' is returned.
        Return dest
    End Function

#End Region
End Class
End Namespace
