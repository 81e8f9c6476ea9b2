Namespace Constant
    ''' <summary>
    ''' Fixed
    ''' 内部定数定義
    ''' </summary>
    ''' <remarks></remarks>
    Friend Class FFixed
        ''' <summary>
        ''' アドレス帳の送信モードを定義する
        ''' </summary>
        ''' <remarks></remarks>
        Friend Enum EAbbrSendMode As Integer
            ''' <summary>
            ''' E-mail
            ''' </summary>
            ''' <remarks></remarks>
            EMAIL = 0
            ''' <summary>
            ''' Fax
            ''' </summary>
            ''' <remarks></remarks>
            FAX = 1
            ''' <summary>
            ''' Ifax
            ''' </summary>
            ''' <remarks></remarks>
            IFAX = 2
        End Enum

        ''' <summary>
        ''' EChkErrorCode
        ''' ファイルチェックエラーコード
        ''' </summary>
        ''' <remarks></remarks>
        Friend Enum EChkErrorCode As Integer
            ''' <summary>
            ''' エラーはない
            ''' </summary>
            ''' <remarks></remarks>
            NONE = 0
            ''' <summary>
            ''' 必須エラー（必須パラメータのない）
            ''' </summary>
            ''' <remarks></remarks>
            NECESSARY = 1
            ''' <summary>
            ''' 長さのエラー
            ''' </summary>
            ''' <remarks></remarks>
            MAX_LENGTH = 2
            ''' <summary>
            ''' アルファベットまた数字のみ
            ''' </summary>
            ''' <remarks></remarks>
            ALPHABET_OR_NUM = 3
            ''' <summary>
            ''' ASCIIエラーの場合
            ''' </summary>
            ''' <remarks></remarks>
            ASCII = 4
            ' バックスラッシュにエラーがある
            YEN_ZERO = 5
            ''' <summary>
            ''' 禁則文字
            ''' </summary>
            PROHIBITION = 6
            ''' <summary>
            ''' 数字チェック
            ''' </summary>
            ''' <remarks></remarks>
            NUMERIC = 7
            ''' <summary>
            ''' 数字チェックで、範囲チェック
            ''' </summary>
            ''' <remarks></remarks>
            RANGE = 8
            ''' <summary>
            ''' IPアドレス（外部DNS）クエリ
            ''' </summary>
            ''' <remarks></remarks>
            IP_FORMAT = 9
        End Enum
        ''' <summary>
        ''' 内部定数：EFileErrorCode
        ''' ファイルエラーコード
        ''' </summary>
        ''' <remarks></remarks>
        Friend Enum EFileErrorCode As Integer
            ''' <summary>
            ''' 通常時
            ''' </summary>
            ''' <remarks></remarks>
            NONE = 0
            ''' <summary>
            ''' ファイルが使用中
            ''' </summary>
            ''' <remarks></remarks>
            FILE_USE = 1
            ''' <summary>
            ''' その他
            ''' </summary>
            ''' <remarks></remarks>
            OTHER = 2
        End Enum
        ''' <summary>
        ''' 内部定数：EItem
        ''' 各項目の明示用
        ''' </summary>
        ''' <remarks></remarks>
        Friend Enum EItems
            ''' <summary>
            ''' アドレス帳 名前
            ''' </summary>
            ''' <remarks></remarks>
            ABBR_NAME = 0
            ''' <summary>
            ''' アドレス帳 メールアドレス
            ''' </summary>
            ''' <remarks></remarks>
            ABBR_EMAIL = 1
            ''' <summary>
            ''' アドレス帳 FAXアドレス(番号）
            ''' </summary>
            ''' <remarks></remarks>
            ABBR_FAX = 2
            ''' <summary>
            ''' アドレス帳 Ifaxアドレス
            ''' </summary>
            ''' <remarks></remarks>
            ABBR_IFAX = 3
            ''' <summary>
            ''' トラックの名前
            ''' </summary>
            ''' <remarks></remarks>
            TRACK_NAME = 4
            ''' <summary>
            ''' トラックのパスワード
            ''' </summary>
            ''' <remarks></remarks>
            TRACK_PASSWORD = 5
            ''' <summary>
            ''' トラックのパスワード以外の項目
            ''' </summary>
            ''' <remarks></remarks>
            TRACK_INFO = 6
            ''' <summary>
            ''' ユーザー名
            ''' </summary>
            ''' <remarks></remarks>
            USER_NAME = 7
            ''' <summary>
            ''' ユーザーパスワード
            ''' </summary>
            ''' <remarks></remarks>
            USER_PASSWORD = 8
            ''' <summary>
            ''' ユーザーメールアドレス
            ''' </summary>
            ''' <remarks></remarks>
            USER_EMAIL = 9
            ''' <summary>
            ''' ユーザーのカードID
            ''' </summary>
            ''' <remarks></remarks>
            USER_CARDID = 10
            ''' <summary>
            ''' ユーザー所属トラック
            ''' </summary>
            ''' <remarks></remarks>
            USER_TRACK = 11
            ''' <summary>
            ''' アドレス帳 無視フラグ
            ''' </summary>
            ''' <remarks></remarks>
            ABBR_SERCHKEY = 12
            ''' <summary>
            ''' アドレス帳 Smbプロトコルフラグ
            ''' </summary>
            ''' <remarks></remarks>
            ABBR_SMB = 13
            ''' <summary>
            ''' アドレス帳 Smbパス
            ''' </summary>
            ''' <remarks></remarks>
            ABBR_SMB_PATH = 14
            ''' <summary>
            ''' アドレス帳　Smbユーザー
            ''' </summary>
            ''' <remarks></remarks>
            ABBR_SMB_ID = 15
            ''' <summary>
            ''' アドレス帳 Smbパスワード
            ''' </summary>
            ''' <remarks></remarks>
            ABBR_SMB_PASS = 16
            ''' <summary>
            ''' アドレス帳 Ftpプロトコルフラグ
            ''' </summary>
            ''' <remarks></remarks>
            ABBR_FTP = 17
            ''' <summary>
            ''' アドレス帳 Ftpパス
            ''' </summary>
            ''' <remarks></remarks>
            ABBR_FTP_PATH = 18
            ''' <summary>
            ''' アドレス帳 ftpポートNo
            ''' </summary>
            ''' <remarks></remarks>
            ABBR_FTP_PORT_NO = 19
            ''' <summary>
            ''' アドレス帳 Ftpユーザー
            ''' </summary>
            ''' <remarks></remarks>
            ABBR_FTP_ID = 20
            ''' <summary>
            ''' アドレス帳 Ftpパスワード
            ''' </summary>
            ''' <remarks></remarks>
            ABBR_FTP_PASS = 21
            ''' <summary>
            ''' アドレス帳 アドレス帳番号
            ''' </summary>
            ''' <remarks></remarks>
            ABBR_NO = 22
            ''' <summary>
            ''' アドレス帳Webdavプロトコルフラグ
            ''' </summary>
            ''' <remarks></remarks>
            ABBR_WebDAV = 27
            ''' <summary>
            ''' アドレス帳　Webdavパス
            ''' </summary>
            ''' <remarks></remarks>
            ABBR_WebDAV_PATH = 28
            ''' <summary>
            ''' アドレス帳 WebdavポートNo
            ''' </summary>
            ''' <remarks></remarks>
            ABBR_WebDAV_PORT_NO = 29
            ''' <summary>
            ''' アドレス帳　Webdavユーザー
            ''' </summary>
            ''' <remarks></remarks>
            ABBR_WebDAV_ID = 30
            ''' <summary>
            ''' アドレス帳 Webdavパスワード
            ''' </summary>
            ''' <remarks></remarks>
            ABBR_WebDAV_PASS = 31
            ''' <summary>
            ''' Fax 通信種配DirectIPFax or SIPFax
            ''' </summary>
            ABBR_SendMode = 23
            ''' <summary>
            ''' Fax IPアドレス(ドメイン）
            ''' </summary>
            ABBR_IP_ADDRESS_FAX = 24
            ''' <summary>
            ''' Fax IPポート番号
            ''' </summary>
            ABBR_IP_PORT_NO = 25
            ''' <summary>
            ''' SipFaxアドレス
            ''' </summary>
            ABBR_SIP_FAX = 26

            ''' <summary>
            ''' Declaration order is not numeric order in this enum. The WebDAV items above are 27
            ''' to 31, and the Fax items declared after them are 23 to 26. The IPFaxT38 items
            ''' continue at 32, and the user items end at 40. Every member has an explicit value, so
            ''' moving declarations changes no number. A new member needs a value not yet taken,
            ''' starting at 41.
            ''' </summary>
            ABBR_IPFaxT38 = 32
            ''' <summary>
            ''' The IPFaxT38 items here are 32 to 38. In Fixed.EAbbrKey the related keys get
            ''' implicit values 26 to 31, and in Fixed.ESendMode IPFAXT38 is 16. The enums cannot be
            ''' converted into one another by number.
            ''' </summary>
            ABBR_IPFaxT38_LineSetting = 33
            ''' <summary>
            ''' Send modes are also numbered differently per enum: FAX is 1 in EAbbrSendMode but Fax
            ''' is 3 in Fixed.ESendMode. Casting between them gives the wrong member.
            ''' </summary>
            ABBR_IPFaxT38_TransmissionMethod = 34
            ABBR_IPFaxT38_DirectMethodIPAddressURI = 35
            ABBR_IPFaxT38_DirectMethodPortNumber = 36
            ABBR_IPFaxT38_SipServerMethodSipUserName = 37
            ''' <summary>
            ''' This is the last IPFaxT38 item, 38, and USER_AUTHSERVER follows at 39. Visual Basic
            ''' accepts duplicate enum values, so a reused number here is not rejected at compile
            ''' time.
            ''' </summary>
            ABBR_IPFaxT38_ConnectionMode = 38

            ''' <summary>
            ''' 認証サーバーのサーバー名
            ''' </summary>
            USER_AUTHSERVER = 39

            ''' <summary>
            ''' 外部認証用カード種別
            ''' </summary>
            USER_CARDTYPE = 40

        End Enum
    End Class
End Namespace
