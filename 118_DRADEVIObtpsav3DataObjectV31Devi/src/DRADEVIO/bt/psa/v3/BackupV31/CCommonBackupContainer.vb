Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device
Imports DRADEVIO.bt.psa.v3.DataObjectV31
Imports DRADEVIO.bt.psa.v3.BackupV31.MfpData

Namespace Global.DRADEVIO.bt.psa.v3.BackupV31
    ''' <summary>
    ''' インストール結果セーブコンテナ
    ''' </summary>
    ''' <remarks>共通</remarks>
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
