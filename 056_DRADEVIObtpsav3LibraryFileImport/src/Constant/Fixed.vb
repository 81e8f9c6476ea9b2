' Declares the public enumerations that callers of the import library see: the status an import
' ends with, the kind of file read, which item is imported, and the list-selection and list-limit
' choices. Every value is set explicitly. Status and file class use 0 for NONE, so an unassigned
' field reads as no status or no file class.
Namespace Constant
    Public Class Fixed

        ''' <summary>
        ''' ステータス定数
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum EStatus
            [NONE] = 0
            OK = 1
            CANCEL = 2
            ERROR_FILE_USE = 3
            ERROR_FILE_EMPTY = 4
            ERROR_FILE_TARGET_NOTHING = 5
            ERROR_FILE_FORMAT = 6
            ERROR_FILE_SELECT = 7
            ERROR_UNMATCH_PASSWORD = 8
            ''' <summary>
            ''' CResult.SetV3DataObject has no branch for ERROR_UNSUPPORTED_FILE_FORMAT, so that
            ''' conversion never produces this value.
            ''' </summary>
            ERROR_UNSUPPORTED_FILE_FORMAT = 9
        End Enum

        ''' <summary>
        ''' ファイル種別定数
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum EFileClass
            [NONE] = 0
            BIN = 1
            TEXT = 2
            CSV = 3
            LDIF = 4
            STRUCTURED_TEXT = 5
        End Enum

        ''' <summary>
        ''' インポート項目定数
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum EImportItem
            ABBR = 0
            TRACK = 1
            USER = 2
        End Enum

        ''' <summary>
        ''' 一覧選択時のカーソル位置定数
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum ELimitListSelect
            START_ROW = 0
            SELECT_ROW = 1
        End Enum

        ''' <summary>
        ''' 一覧制限定数
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum ELimit
            LIST_SELECT = 0
            LIMIT_YES = 1
            LIMIT_NO = 2
        End Enum

    End Class
End Namespace
