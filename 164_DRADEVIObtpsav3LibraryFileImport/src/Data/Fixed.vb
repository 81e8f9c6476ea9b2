Namespace Data

    ''' -----------------------------------------------------------------------------
    ''' Project	 : Common_Import_DLL
    ''' Class	 : Fixed
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''  項目定値クラス　
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' 	2005/7/7	Created
    ''' </history>
    ''' -----------------------------------------------------------------------------
    Public Class Fixed

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''  ファイルの種類 (EImportFileClass)
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' 	2005/8/10	Created
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Enum EFileClass              'これを２．を参照
            ''' <summary>
            ''' No explicit values are given. Position yields NONE = 0 through STRUCTURED_TEXT = 5,
            ''' the same numbers as Constant.Fixed.EFileClass.
            ''' </summary>
            NONE                        '_("")
            BIN                         '_("バイナリ")
            TEXT                        '_("テキストファイル")
            CSV                         '_("CSVファイル")
            LDIF                        '_("LDIFファイル")
            STRUCTURED_TEXT             'Ver1.0.1.0の標準形式のtextファイル
        End Enum

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''  ステータス (EJobStatus)
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' 	2005/8/10	Created
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Enum EStatus
            ''' <summary>
            ''' Position gives NONE = 0 through ERROR_UNMATCH_PASSWORD = 8, matching
            ''' Constant.Fixed.EStatus. A member inserted here would break that match.
            ''' </summary>
            NONE                                ' _("")
            OK                                  ' _("ＯＫ")
            CANCEL                              ' _("キャンセル")
            'エラー
            ERROR_FILE_USE                      ' _("ファイルが使用中です。")
            ERROR_FILE_EMPTY                    ' _("ファイルは空です。")
            ERROR_FILE_TARGET_NOTHING              ' _("対象データが存在しません")
            ERROR_FILE_FORMAT                   ' _("ファイル形式が違います")
            ERROR_FILE_SELECT                   ' _("ファイルを選択してください")

            '機能別追加 本体設定を使用して認証 2015/03/26 START
            ERROR_UNMATCH_PASSWORD    ' _("パスワードが一致しません")
            '機能別追加 本体設定を使用して認証 2015/03/26 END
        End Enum

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''  インポートするデータの件数に制限を設ける場合の選択 (ELimitListSelect)
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' 	2005/8/3	Created
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Enum ELimitListSelect
            ''' <summary>
            ''' START_ROW = 0 and SELECT_ROW = 1 by position, as in Constant.Fixed.
            ''' </summary>
            START_ROW                           ' _("先頭行から")
            SELECT_ROW                          ' _("選択された行から")
        End Enum

        ''' <summary>
        ''' Same names and numbers as Constant.Fixed.EImportItem, but a separate type, so converting
        ''' between them needs a cast.
        ''' </summary>
        Public Enum EImportItem
            ABBR = 0
            TRACK = 1
            USER = 2
        End Enum

        Public Enum ELimit
            LIST_SELECT = 0
            LIMIT_YES = 1
            LIMIT_NO = 2
        End Enum



    End Class

End Namespace
