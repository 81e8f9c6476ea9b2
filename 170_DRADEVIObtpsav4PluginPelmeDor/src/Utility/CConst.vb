Namespace Utility
    Public Class CConst

        Public Shared MFP_FILE_EXT As String = "bin"
        ''' <summary>
        ''' Keep the *.bin pattern in step with MFP_FILE_EXT.
        ''' </summary>
        Public Shared MFP_FILE_FILTER As String = "MFP Backup File (*.bin)|*.bin"

        ''' <summary>
        ''' The item numbers of the list columns (CListColumn.ItemNo), which the pages' GetItemData
        ''' reads in column order: 0 the status, 1 the number or first value, 2 the name.
        ''' </summary>
        Public Enum COLUMN_CASE
            STATUS = 0
            NO = 1
            CONTENT_NAME = 2
            SUBJECT_NAME = 2
            PAGE_NAME = 2
            RUN_STATUS = 0
            RUN_DAY = 1
            RUN_WEEK_DAY = 2
        End Enum

    End Class
End Namespace
