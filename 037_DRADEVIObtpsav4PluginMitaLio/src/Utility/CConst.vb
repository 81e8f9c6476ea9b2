' Holds the backup file extension and the file-dialog filter used to open and save device data.
Namespace Utility
    Public Class CConst
        'オープン　or セーブできるファイルの指定(機種ごとに異なります)
        Public Shared MFP_FILE_EXT As String = "bin"
        '機種ごとに異なります)
        Public Shared MFP_FILE_FILTER As String = "MFP Backup File (*.bin)|*.bin"
    End Class
End Namespace
