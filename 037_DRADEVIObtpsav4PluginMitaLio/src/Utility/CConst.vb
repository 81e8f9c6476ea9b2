Namespace Utility
    Public Class CConst
        'オープン　or セーブできるファイルの指定(機種ごとに異なります)
        Public Shared MFP_FILE_EXT As String = "bin"
        '機種ごとに異なります)
        Public Shared MFP_FILE_FILTER As String = "MFP Backup File (*.bin)|*.bin"

        ''' <summary>
        ''' The admin-setting item an error (CErrorItem.AdminType) belongs to; the admin pages, which name
        ''' its items, are not in this part.
        ''' </summary>
        Public Enum TypeAdminSetting
            ctlNone
        End Enum
    End Class
End Namespace
