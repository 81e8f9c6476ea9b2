Namespace Constant
    
    '''---------------------------------------------------------------------------------------------''' 
    '''<summary>
    '''バージョンアップにて新規追加した定数定義
    ''' </summary>
    '''--------------------------------------------------------------------------------------------''' 
    Friend Class FFixed

#Region "インポート対象とする項目を指定する為の列挙体"

        '''<summary>インポート対象とする項目を指定する為の列挙体</summary>
        Friend Enum EItems As Integer
            ''' <summary>アドレス帳 ：名前表記欄</summary>
            ABBR_NAME
            ''' <summary>アドレス帳 ：E-mail宛先</summary>
            ABBR_EMAIL
            ''' <summary>アドレス帳 ：Fax宛先</summary>
            ABBR_FAX
            ''' <summary>アドレス帳 ：i-FAX宛先</summary>
            ABBR_IFAX
            ''' <summary>追跡情報 ：機器管理(追跡情報) - 設定名称</summary>
            TRACK_NAME
            ''' <summary>追跡情報 ：追跡情報のパスワード</summary>
            TRACK_PASSWORD
            ''' <summary>追跡情報 ：追跡情報 - 情報</summary>
            TRACK_INFO
            ''' <summary>ユーザー情報 ：ユーザー情報 - Login User Name</summary>
            USER_NAME
            ''' <summary>ユーザー情報 ：ユーザー情報 - パスワード</summary>
            USER_PASSWORD
            ''' <summary>ユーザー情報 ：ユーザー情報 - E-mail宛先</summary>
            USER_EMAIL
            ''' <summary>ユーザー情報 ：ユーザー情報 - 追跡情報</summary>
            USER_TRACK

        End Enum '内部処理用の列挙体

        '''<summary>シート一覧からアドレス帳の送信モードの選択肢に渡す為の列挙体</summary>
        Friend Enum EAbbrSendMode As Integer
            ''' <summary>
            ''' These values are written out explicitly because they are handed on as send-mode
            ''' choices; code that stores or compares the raw integer depends on EMAIL staying 0,
            ''' FAX 1 and IFAX 2.
            ''' </summary>
            EMAIL = 0
            ''' <summary>
            ''' The order matches the address-book members of EItems (ABBR_EMAIL, ABBR_FAX,
            ''' ABBR_IFAX), but nothing links the two enums, so reordering one does not reorder the
            ''' other.
            ''' </summary>
            FAX = 1
            ''' <summary>
            ''' A new mode needs the next explicit value, 3, so that the existing values keep their
            ''' meaning.
            ''' </summary>
            IFAX = 2
        End Enum

#End Region

#Region "エラー項目名称取得用の列挙体"

        '''<summary>必須チェック用の列挙体</summary>
        Friend Enum EChkErrorCode As Integer
            ''' <summary>  0:エラー無</summary>
            NONE = 0
            ''' <summary>  1:必須未入力</summary>
            NECESSARY = 1
            ''' <summary>  2:最大文字数エラー</summary>
            MAX_LENGTH = 2
            ''' <summary>  3:英数字入力のみの場合に英小文字以外の文字入力エラー</summary>
            ALPHABET_OR_NUM = 3
            ''' <summary>  4:ASCII文字以外を入力された場合のエラー</summary>
            ASCII = 4
            ''' <summary>  5:先頭が円マークの後にゼロが入力されているエラー</summary>
            YEN_ZERO = 5
            ''' <summary>  6:入力禁止文字の入力エラー</summary>
            PROHIBITION = 6
            ''' <summary>  7:数値以外の文字を入力された場合のエラー</summary>
            NUMERIC = 7
            ''' <summary>  8:入力可能な数値の範囲を越える数値を入力されたエラー</summary>
            RANGE = 8
            ''' <summary>  9:IPアドレスの値が不正な値でエラー</summary>
            IP_FORMAT = 9
        End Enum

        '''<summary>ファイル読込時の項目を示す列挙体定義</summary>
        Friend Enum EFileErrorCode As Integer
            ''' <summary>0:エラー無</summary>
            NONE = 0
            ''' <summary>1:ロックされている</summary>
            FILE_USE = 1
            ''' <summary>2:その他</summary>
            OTHER = 2
        End Enum

#End Region

    End Class

End Namespace
