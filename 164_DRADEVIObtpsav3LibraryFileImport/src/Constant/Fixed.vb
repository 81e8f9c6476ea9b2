' Public enumerations shared by the request and result classes: import status, file class, how the
' starting row of a limited import is picked, which kind of data is imported, and the limit mode.
' Every member has an explicit value, so reordering members never changes the numbers that are
' stored or compared. Each enum's zero member is what an unassigned field of that type holds,
' which sets the starting state of CRequest and CResult.
Namespace Constant
    Public Class Fixed

        ''' <summary>
        ''' ステータス (Status)
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum EStatus
            ''' <summary>
            ''' NONE at 0 is the value a new CResult reports in Status until something assigns it.
            ''' </summary>
            NONE = 0                                                '_("")
            OK = 1                                                  '_("ＯＫ")
            CANCEL = 2                                              '_("キャンセル")
            'エラー
            ERROR_FILE_USE = 3                                      '_("ファイルが使用中です。")
            ''' <summary>
            ''' The error members follow CANCEL in one numbered run from 3 to 8.
            ''' CResult.SetV3DataObject maps them by name, so a v2 member with a different number
            ''' still lands on the right value here.
            ''' </summary>
            ERROR_FILE_EMPTY = 4                                    '_("ファイルは空です。")
            ERROR_FILE_TARGET_NOTHING = 5                              '_("対象データが存在しません")
            ERROR_FILE_FORMAT = 6                                   '_("ファイル形式が違います")
            ERROR_FILE_SELECT = 7                                   '_("ファイルを選択してください")

            '機能別追加 本体設定を使用して認証 2015/03/26 START
            ERROR_UNMATCH_PASSWORD = 8                              'パスワード不一致
            '機能別追加 本体設定を使用して認証 2015/03/26 END
        End Enum

        ''' <summary>
        ''' ファイルの種類 (FileClass)
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum EFileClass
            ''' <summary>
            ''' NONE at 0 is what CResult.FileClass holds before a file class is set.
            ''' </summary>
            NONE = 0                                                '_("")
            BIN = 1                                                 '_("バイナリ")
            TEXT = 2                                                '_("テキストファイル")
            CSV = 3                                                 '_("CSVファイル")
            LDIF = 4                                                '_("LDIFファイル")
            STRUCTURED_TEXT = 5                                     'Ver1.0.1.0の標準形式のtextファイル
        End Enum

        ''' <summary>
        ''' インポートするデータの件数に制限を設ける場合の選択 (LimitListSelect)
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum ELimitListSelect
            ''' <summary>
            ''' START_ROW at 0 is the default of CResult.LimitListSelect.
            ''' </summary>
            START_ROW = 0                                           '_("先頭行から")
            SELECT_ROW = 1                                          '_("選択された行から")
        End Enum

        ''' <summary>
        ''' インポート項目
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum EImportItem
            ''' <summary>
            ''' ABBR at 0 is what CRequest.ImportItem holds until it is assigned.
            ''' </summary>
            ABBR = 0
            TRACK = 1
            USER = 2
        End Enum

        ''' <summary>
        ''' インポートするデータの件数に制限を設ける場合の選択
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum ELimit
            ''' <summary>
            ''' Values 0 to 2 are fixed explicitly, so LIST_SELECT is the default for any unset
            ''' field of this type.
            ''' </summary>
            LIST_SELECT = 0
            LIMIT_YES = 1
            LIMIT_NO = 2
        End Enum
    End Class
End Namespace
