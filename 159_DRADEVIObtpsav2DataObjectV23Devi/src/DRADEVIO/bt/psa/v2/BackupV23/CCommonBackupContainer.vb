Imports DRADEVIO.bt.psa.v2.Backup

Namespace Global.DRADEVIO.bt.psa.v2.BackupV23
    ''' <summary>
    ''' インストール結果セーブコンテナ
    ''' </summary>
    ''' <remarks>共通 (ヘッダーはv2のCBackupHeaderを使う)</remarks>
    Public Class CCommonBackupContainer

        ''' <summary>
        ''' ファイルヘッダー.
        ''' </summary>
        ''' <remarks></remarks>
        Public FileHeader As New CBackupHeader

        'コンテナに複数Ｄｅｖｉｃｅを乗せるために配列にする
        Public MfpDataList As New MfpData.MfpInfoList

    End Class
End Namespace
