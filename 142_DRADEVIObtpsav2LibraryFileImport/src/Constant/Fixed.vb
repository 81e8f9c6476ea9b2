' Enumerations for the import: completion status, file kind, list-selection mode, import target
' and limit mode. Members carry no explicit values, so each enum starts at 0 in declared order,
' and an unset field of any of these types reads as its first member.
Namespace Constant

    '''---------------------------------------------------------------------------------------------''' 
    '''<summary>
    ''' 定数定義
    ''' </summary>
    '''--------------------------------------------------------------------------------------------''' 
    Public Class Fixed

#Region "設定ファイルのインポートで使用する定数定義"

#Region "共通"

        ''' <summary>
        ''' NONE is 0 and ERROR_UNMATCH_PASSWORD is 8, which matches the numbers given in the
        ''' summaries.
        ''' </summary>
        Public Enum EStatus As Integer
            ''' <summary>0:エラー無</summary>
            NONE
            ''' <summary>1:正常終了</summary>
            OK
            ''' <summary>2:キャンセル終了</summary>
            CANCEL
            ''' <summary>3:ファイルがロックされている</summary>
            ERROR_FILE_USE
            ''' <summary>4:ファイルがない場合の終了</summary>
            ERROR_FILE_EMPTY
            ''' <summary>5:ファイルはあるが、対象の機器が一つもない場合の終了</summary>
            ERROR_FILE_TARGET_NOTHING
            ''' <summary>6:ファイルはあるが、選択したインポート対象のフォーマットがおかしい場合の終了</summary>
            ERROR_FILE_FORMAT
            ''' <summary>7:ファイルはあるが、選択したインポート対象のファイルがオープンされなかった場合の終了</summary>
            ERROR_FILE_SELECT
            ''' <summary>8:不一致パスワードが取り込まれた場合</summary>
            ERROR_UNMATCH_PASSWORD
        End Enum

        ''' <summary>
        ''' NONE = 0 is the default file kind, and STRUCTURED_TEXT is the last member at 5.
        ''' </summary>
        Public Enum EFileClass As Integer
            NONE
            BIN
            TEXT
            CSV
            LDIF
            STRUCTURED_TEXT
        End Enum

        Public Enum ELimitListSelect As Integer
            START_ROW
            SELECT_ROW
        End Enum

#End Region

#Region "インポート対象依存"

        ''' <summary>
        ''' ABBR = 0, TRACK = 1, USER = 2.
        ''' </summary>
        Public Enum EImportItem As Integer
            ABBR
            TRACK
            USER
        End Enum

        ''' <summary>
        ''' LIST_SELECT is 0, so it is the default limit mode.
        ''' </summary>
        Public Enum ELimit As Integer
            LIST_SELECT
            LIMIT_YES
            LIMIT_NO
        End Enum

#End Region

#End Region

    End Class

End Namespace
