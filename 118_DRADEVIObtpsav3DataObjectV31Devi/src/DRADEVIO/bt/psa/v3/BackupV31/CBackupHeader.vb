Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device

Namespace Global.DRADEVIO.bt.psa.v3.BackupV31
    ''' <summary>
    ''' バックアップファイルヘッダー
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CBackupHeader

        ''' <summary>
        ''' ファイル形式バージョン
        ''' </summary>
        ''' <remarks></remarks>
        Public FileFormatVersion As String = CBackupConst.FILE_FORMAT_VERSION_V2

        ''' <summary>
        ''' バックアップ種別
        ''' </summary>
        ''' <remarks></remarks>
        Public BackupType As CBackupConst.EBackupType = CBackupConst.EBackupType.SystemBackup

        ''' <summary>
        ''' 機種名
        ''' </summary>
        ''' <remarks></remarks>
        Public ProjectDeviceName As String = ""

        ''' <summary>
        ''' バックアップ日時
        ''' </summary>
        ''' <remarks></remarks>
        Public BackupDate As Date

        ''' <summary>
        ''' バックアップしたユーザー
        ''' </summary>
        ''' <remarks></remarks>
        Public BackupUser As String

        ''' <summary>
        ''' 機能区分
        ''' </summary>
        ''' <remarks></remarks>
        Public FunctionType As CBackupConst.EFunctionType = CBackupConst.EFunctionType.Backup

        ''' <summary>
        ''' SysObjectID
        ''' </summary>
        ''' <remarks></remarks>
        Public SysObjectID As String

    End Class
End Namespace
