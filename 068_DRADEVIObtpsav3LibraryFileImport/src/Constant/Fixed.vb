Namespace Constant
''' <summary>
''' 列挙体定義クラス
''' </summary>
''' <remarks></remarks>
Public Class Fixed
    '------------------------------------------------------------------------------
    ''' <summary>
    ''' ファイル取込クラス
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    '------------------------------------------------------------------------------
    Public Enum EFileClass
        ''' <summary>
        ''' Not an importable class: chkFile rejects it as ERROR_FILE_FORMAT, and Execute reports it
        ''' after an exception.
        ''' </summary>
        NONE
        BIN
        TEXT
        CSV
        LDIF
        STRUCTURED_TEXT
    End Enum

    ''' -----------------------------------------------------------------------
    ''' <summary>
    ''' 処理状態列挙型
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    ''' -----------------------------------------------------------------------
    Public Enum EStatus
        ''' <summary>
        ''' The wizard is still running. Execute also returns this after an exception.
        ''' </summary>
        NONE                            ' 未設定
        ''' <summary>
        ''' Set only when Next is pressed on the record selection page.
        ''' </summary>
        OK                              ' 取込
        CANCEL                          ' キャンセル
        ERROR_FILE_USE                  ' ファイル使用中
        ERROR_FILE_EMPTY                ' ファイルなし
        ''' <summary>
        ''' Written by chkFile when a BIN file has no usable entry or its authentication type does
        ''' not fit the request.
        ''' </summary>
        ERROR_FILE_TARGET_NOTHING       ' 取込対象データなし
        ''' <summary>
        ''' Written for unsupported file classes, for password-type TRACK imports from LDIF or
        ''' structured text, and for any exception in the file check.
        ''' </summary>
        ERROR_FILE_FORMAT               ' ファイル形式不一致
        ERROR_FILE_SELECT               ' ファイル未選択
        ERROR_UNMATCH_PASSWORD          ' パスワードが一致しないエラー
    End Enum

    ''' -----------------------------------------------------------------------
    ''' <summary>
    ''' 取込種別列挙型
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    ''' -----------------------------------------------------------------------
    Public Enum EImportItem
        ABBR
        TRACK
        USER
        SUMMARY
    End Enum

    ''' -----------------------------------------------------------------------
    ''' <summary>
    ''' 取込範囲　列挙型
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    ''' -----------------------------------------------------------------------
    Public Enum ELimit
        ''' <summary>
        ''' Forces the file selector page and makes Execute report START_ROW or SELECT_ROW.
        ''' </summary>
        LIST_SELECT
        LIMIT_YES
        LIMIT_NO
    End Enum

    ''' -----------------------------------------------------------------------
    ''' <summary>
    ''' 取得位置の選択
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    ''' -----------------------------------------------------------------------
    Public Enum ELimitListSelect
        ''' <summary>
        ''' START_ROW is reported when SettingData.ImportStartRow is True, and SELECT_ROW otherwise.
        ''' </summary>
        START_ROW
        SELECT_ROW
    End Enum
End Class
End Namespace
