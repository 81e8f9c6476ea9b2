Namespace Constant

Public Class Fixed

#Region " Enum "

    ''' <summary>
    ''' 機能項目
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum EImportItem
        ''' <summary>
        ''' ABBR is 0, so a new CRequest asks for an address book import unless ImportItem is set.
        ''' </summary>
        ABBR
        TRACK
        USER
    End Enum

    ''' <summary>
    ''' インポート時制限
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum ELimit
        ''' <summary>
        ''' LIST_SELECT adds the file selection page before the record page.
        ''' </summary>
        LIST_SELECT '一覧表示選択可能
        LIMIT_YES ' はい[制限をかける]
        LIMIT_NO ' いいえ[制限をかけない]
    End Enum

    Public Enum ELimitListSelect
        START_ROW '開始行で指定数分
        SELECT_ROW '選択行で指定数分
    End Enum

    ''' <summary>
    ''' 状態
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum EStatus
        ''' <summary>
        ''' NONE is 0, the default of a new CResult; the controller keeps the wizard running while
        ''' Status is NONE.
        ''' </summary>
        NONE
        OK
        CANCEL
    End Enum

    ''' <summary>
    ''' ファイルタイプ
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum EFileClass
        NONE
        BIN_V1
        BIN_V2
        TEXT
        CSV
        LDIF
        STRUCTURED_TEXT
    End Enum

#End Region

End Class

''' <summary>
''' アドレスモード[メール・ファックス・IFAX・グループ'プログラム名]
''' </summary>
''' <remarks></remarks>
Friend Class FFixed

    ''' <summary>
    ''' アドレスモード[メール・ファックス・IFAX]
    ''' </summary>
    ''' <remarks></remarks>
    Friend Enum EAbbrSendMode
        ''' <summary>
        ''' The explicit 0 gives FAX the value 1 and IFAX the value 2.
        ''' </summary>
        EMAIL = 0
        FAX
        IFAX
    End Enum

    ''' <summary>
    ''' チェックエラー項目
    ''' </summary>
    ''' <remarks></remarks>
    Friend Enum EChkErrorCode
        NONE
        NECESSARY
        MAX_LENGTH
        ALPHABET_OR_NUM
        ASCII
        YEN_ZERO
        PROHIBITION
        NUMERIC
    End Enum

    ''' <summary>
    ''' エラー項目
    ''' </summary>
    ''' <remarks></remarks>
    Friend Enum EItems
        ABBR_NAME
        ABBR_EMAIL
        ABBR_FAX
        ABBR_IFAX
        TRACK_NAME
        TRACK_PASSWORD
        TRACK_INFO
        USER_NAME
        USER_PASSWORD
        USER_EMAIL
        USER_TRACK
    End Enum
End Class
End Namespace
