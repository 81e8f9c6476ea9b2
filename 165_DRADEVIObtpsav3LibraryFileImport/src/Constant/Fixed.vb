Namespace Constant
    ''' <summary>
    ''' Fixed
    ''' 外部定数定義
    ''' </summary>
    ''' <remarks></remarks>
    Public Class Fixed
        ''' <summary>
        ''' EFileClass
        ''' ファイルの種類
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum EFileClass
            ''' <summary>
            ''' ファイルはない
            ''' </summary>
            ''' <remarks></remarks>
            NONE = 0
            ''' <summary>
            ''' バイナリファイル
            ''' </summary>
            ''' <remarks></remarks>
            BIN = 1
            ''' <summary>
            ''' テキストファイル
            ''' </summary>
            ''' <remarks></remarks>
            TEXT = 2
            ''' <summary>
            ''' CSVファイル
            ''' </summary>
            ''' <remarks></remarks>
            CSV = 3
            ''' <summary>
            ''' LDIFファイル
            ''' </summary>
            ''' <remarks></remarks>
            LDIF = 4
            ''' <summary>
            ''' 構造化テキストファイル
            ''' </summary>
            ''' <remarks></remarks>
            STRUCTURED_TEXT = 5
        End Enum
        ''' <summary>
        ''' インポート対象項目
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum EImportItem
            ''' <summary>
            ''' アドレス帳
            ''' </summary>
            ''' <remarks></remarks>
            ABBR = 0
            ''' <summary>
            ''' トラック情報
            ''' </summary>
            ''' <remarks></remarks>
            TRACK = 1
            ''' <summary>
            ''' ユーザー情報
            ''' </summary>
            ''' <remarks></remarks>
            USER = 2
        End Enum
        ''' <summary>
        ''' ファイル読込制限定義
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum ELimit
            ''' <summary>
            ''' 制限リスト選択
            ''' </summary>
            ''' <remarks></remarks>
            LIST_SELECT = 0
            ''' <summary>
            ''' 件数制限あり
            ''' </summary>
            ''' <remarks></remarks>
            LIMIT_YES = 1
            ''' <summary>
            ''' 件数制限なし
            ''' </summary>
            ''' <remarks></remarks>
            LIMIT_NO = 2
        End Enum
        ''' <summary>
        ''' ファイルの読込制限（制限リスト選択）
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum ELimitListSelect
            ''' <summary>
            ''' 先頭行から
            ''' </summary>
            ''' <remarks></remarks>
            START_ROW = 0
            ''' <summary>
            ''' 選択行から
            ''' </summary>
            ''' <remarks></remarks>
            SELECT_ROW = 1
        End Enum
        ''' <summary>
        ''' 送信モード定義
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum ESendMode
            ''' <summary>
            ''' email
            ''' </summary>
            ''' <remarks></remarks>
            Email = 0
            ''' <summary>
            ''' FTP
            ''' </summary>
            ''' <remarks></remarks>
            Ftp = 1
            ''' <summary>
            ''' SMB
            ''' </summary>
            ''' <remarks></remarks>
            Smb = 2
            ''' <summary>
            ''' FAX
            ''' </summary>
            ''' <remarks></remarks>
            Fax = 3
            ''' <summary>
            ''' Box
            ''' </summary>
            ''' <remarks></remarks>
            Box = 4
            ''' <summary>
            ''' Ifax（インターネットFAX）
            ''' </summary>
            ''' <remarks></remarks>
            Ifax = 5
            ''' <summary>
            ''' アドレス帳取得
            ''' </summary>
            ''' <remarks></remarks>
            Abbr = 6
            ''' <summary>
            ''' グループアドレス帳取得
            ''' </summary>
            ''' <remarks></remarks>
            GroupAbbr = 7
            ''' <summary>
            ''' ユニバーサル送信
            ''' </summary>
            ''' <remarks></remarks>
            UniversalSend = 8
            ''' <summary>
            ''' 送信モードなし
            ''' </summary>
            ''' <remarks></remarks>
            None = 9
            ''' <summary>
            ''' 送信モード未登録
            ''' </summary>
            ''' <remarks></remarks>
            NotRegistered = 10
            ''' <summary>
            ''' Box本体
            ''' </summary>
            ''' <remarks></remarks>
            BoxBody = 11
            ''' <summary>
            ''' Box Fiery
            ''' </summary>
            ''' <remarks></remarks>
            BoxFiery = 12
            ''' <summary>
            ''' These four were added after BoxFiery with explicit values. None (9) and
            ''' NotRegistered (10) sit in the middle of the range, so None is neither the lowest nor
            ''' the highest member and cannot mark the end. SipFax is 13.
            ''' </summary>
            SipFax = 13

            ''' <summary>
            ''' IPAddressFax is 14. Its host and port keys in EAbbrKey are 15 and 16.
            ''' </summary>
            IPAddressFax = 14

            ''' <summary>
            ''' WebDav is 15. Its address book keys in EAbbrKey are 18 to 22.
            ''' </summary>
            WebDav = 15

            ''' <summary>
            ''' This is the highest send mode, 16, so a new send mode would take 17.
            ''' </summary>
            IPFAXT38 = 16

        End Enum
        ''' <summary>
        ''' トラック情報の画面、APIでの利用値
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum ETrackType
            ''' <summary>
            ''' なしの場合
            ''' </summary>
            ''' <remarks></remarks>
            None = 0
            ''' <summary>
            ''' 部門パスワードの場合
            ''' </summary>
            ''' <remarks></remarks>
            AccountPassword = 1
            ''' <summary>
            ''' ON（ユーザ認証する）場合
            ''' </summary>
            ''' <remarks></remarks>
            OnWithUserAuthentication = 2
            ''' <summary>
            ''' ON(ユーザー認証しない）場合
            ''' </summary>
            ''' <remarks></remarks>
            Password = 3
            ''' <summary>
            ''' 機器操作で部門選択する場合
            ''' </summary>
            ''' <remarks></remarks>
            UserSelect = 4
        End Enum
        ''' <summary>
        ''' トラックCSVのEditFlag状態を定義する
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum EEditFlag
            ''' <summary>
            ''' 修正済みの場合
            ''' </summary>
            ''' <remarks></remarks>
            Modified = 0
            ''' <summary>
            ''' 追加の場合
            ''' </summary>
            ''' <remarks></remarks>
            Appended = 1
            ''' <summary>
            ''' 削除の場合
            ''' </summary>
            ''' <remarks></remarks>
            Deleted = 2
            ''' <summary>
            ''' 登録済みの場合
            ''' </summary>
            ''' <remarks></remarks>
            Registered = 3
            ''' <summary>
            ''' 未登録の場合
            ''' </summary>
            ''' <remarks></remarks>
            NotRegistered = 4
            ''' <summary>
            ''' エラーの場合
            ''' </summary>
            ''' <remarks></remarks>
            OnError = 5
            ''' <summary>
            ''' 重複チェックエラーの場合
            ''' </summary>
            ''' <remarks></remarks>
            OnErrorDuplicate = 6
        End Enum
        ''' <summary>
        ''' アドレス帳保持情報を定義する
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum EAbbrKey
            ''' <summary>
            ''' 送信モード
            ''' </summary>
            ''' <remarks></remarks>
            SendMode = 0
            ''' <summary>
            ''' アドレス帳番号
            ''' </summary>
            ''' <remarks></remarks>
            AbbrNo = 1
            ''' <summary>
            ''' アドレス帳名
            ''' </summary>
            ''' <remarks></remarks>
            AbbrName = 2
            ''' <summary>
            ''' Email送信先情報
            ''' </summary>
            ''' <remarks></remarks>
            EmailToInfo = 3
            ''' <summary>
            ''' Fax電話番号
            ''' </summary>
            ''' <remarks></remarks>
            FaxPhoneNumber = 4
            ''' <summary>
            ''' I-Fax送信先情報
            ''' </summary>
            ''' <remarks></remarks>
            IFaxToInfo = 5
            ''' <summary>
            ''' SMBホスト
            ''' </summary>
            ''' <remarks></remarks>
            SmbHost = 6
            ''' <summary>
            ''' SMBフォルダ
            ''' </summary>
            ''' <remarks></remarks>
            SmbFolder = 7
            ''' <summary>
            ''' SMBユーザー
            ''' </summary>
            ''' <remarks></remarks>
            SmbUser = 8
            ''' <summary>
            ''' SMBパスワード
            ''' </summary>
            ''' <remarks></remarks>
            SmbPassword = 9
            ''' <summary>
            ''' FTPサーバー
            ''' </summary>
            ''' <remarks></remarks>
            FtpAddress = 10
            ''' <summary>
            ''' FTPフォルダ
            ''' </summary>
            ''' <remarks></remarks>
            FtpFolder = 11
            ''' <summary>
            ''' FTPポート
            ''' </summary>
            ''' <remarks></remarks>
            FtpPortNo = 12
            ''' <summary>
            ''' FTPユーザー
            ''' </summary>
            ''' <remarks></remarks>
            FtpUser = 13
            ''' <summary>
            ''' FTPパスワード
            ''' </summary>
            ''' <remarks></remarks>
            FtpPassword = 14
            ''' <summary>
            ''' IPアドレスFaxのIPアドレス
            ''' </summary>
            ''' <remarks></remarks>
            IPAddressFaxHost = 15
            ''' <summary>
            ''' IPアドレスFaxのポート番号
            ''' </summary>
            ''' <remarks></remarks>
            IPAddressFaxPortNo = 16
            ''' <summary>
            ''' SipFaxの送信先情報
            ''' </summary>
            ''' <remarks></remarks>
            SipFaxPhoneNumber = 17

            ''' <summary>
            ''' The WebDav keys are explicitly 18 to 22, between SipFaxPhoneNumber (17) and EditFlag
            ''' (23). This keeps EditFlag, SerchKey and AbbrInfoObject at 23, 24 and 25.
            ''' </summary>
            WebDavAddress = 18
            WebDavFolder = 19
            WebDavPortNo = 20
            WebDavUser = 21
            WebDavPassword = 22
            ''' <summary>
            ''' フラグ
            ''' </summary>
            ''' <remarks></remarks>
            EditFlag = 23
            ''' <summary>
            ''' 無しフラグ
            ''' </summary>
            ''' <remarks></remarks>
            SerchKey = 24
            ''' <summary>
            ''' 格納オブジェクト
            ''' </summary>
            ''' <remarks></remarks>
            AbbrInfoObject = 25

            ''' <summary>
            ''' These six keys have no explicit values and follow AbbrInfoObject (25), so
            ''' IPFaxT38LineSetting is 26 and IPFaxT38ConnectionMode is 31. Inserting a member above
            ''' them, or renumbering AbbrInfoObject, shifts all six.
            ''' </summary>
            IPFaxT38LineSetting
            IPFaxT38TransmissionMethod
            IPFaxT38DirectMethodIPAddressURI
            IPFaxT38DirectMethodPortNumber
            IPFaxT38SipServerMethodSipUserName
            ''' <summary>
            ''' This is 31, the last key. A key added after it without a value gets 32.
            ''' </summary>
            IPFaxT38ConnectionMode

        End Enum
        ''' <summary>
        ''' 認証方式を定義する
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum EAuthType
            ''' <summary>
            ''' None is 0, so a field of this type that was never set reads as None.
            ''' </summary>
            None = 0
            Device = 1
            Server = 2
            ''' <summary>
            ''' Device Or Server gives 3, the value of DeviceAndServer. The enum has no Flags
            ''' attribute, though, so DeviceAndServer is a member of its own and is matched by
            ''' equality.
            ''' </summary>
            DeviceAndServer = 3
        End Enum
        ''' <summary>
        ''' カードのタイプを定義する
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum ECardType
            ''' <summary>
            ''' FeliCa is 0, which makes it the value of any field of this type that has no
            ''' initializer. CRequest starts its two card types at Other and None for that reason.
            ''' </summary>
            FeliCa = 0
            Mifare = 1
            Hid = 2
            FcfGeneral = 3
            FcfCampus = 4
            Ssfc = 5
            MifarePid = 6
            LegicPid = 7
            HidIClass = 8
            Multiple = 9
            TouchCardCac = 10
            TouchCardPiv = 11
            FelicaNec = 12
            FelicaPrivate = 13
            ''' <summary>
            ''' Android is 14, the last named card type before the ExtraCardType range.
            ''' </summary>
            Android = 14
            ''' <summary>
            ''' ExtraCardType_100 is 15, and each following member adds one. A member's value is
            ''' therefore its suffix minus 85: ExtraCardType_101 is 16, ExtraCardType_200 is 115,
            ''' and ExtraCardType_255 is 170. The suffix is not the value.
            ''' </summary>
            ExtraCardType_100 = 15
            ExtraCardType_101
            ExtraCardType_102
            ExtraCardType_103
            ExtraCardType_104
            ExtraCardType_105
            ExtraCardType_106
            ExtraCardType_107
            ExtraCardType_108
            ExtraCardType_109
            ExtraCardType_110
            ExtraCardType_111
            ExtraCardType_112
            ExtraCardType_113
            ExtraCardType_114
            ExtraCardType_115
            ExtraCardType_116
            ExtraCardType_117
            ExtraCardType_118
            ExtraCardType_119
            ExtraCardType_120
            ExtraCardType_121
            ExtraCardType_122
            ExtraCardType_123
            ExtraCardType_124
            ExtraCardType_125
            ExtraCardType_126
            ExtraCardType_127
            ExtraCardType_128
            ExtraCardType_129
            ExtraCardType_130
            ExtraCardType_131
            ExtraCardType_132
            ExtraCardType_133
            ExtraCardType_134
            ExtraCardType_135
            ExtraCardType_136
            ExtraCardType_137
            ExtraCardType_138
            ExtraCardType_139
            ExtraCardType_140
            ExtraCardType_141
            ExtraCardType_142
            ExtraCardType_143
            ExtraCardType_144
            ExtraCardType_145
            ExtraCardType_146
            ExtraCardType_147
            ExtraCardType_148
            ExtraCardType_149
            ExtraCardType_150
            ExtraCardType_151
            ExtraCardType_152
            ExtraCardType_153
            ExtraCardType_154
            ExtraCardType_155
            ExtraCardType_156
            ExtraCardType_157
            ExtraCardType_158
            ExtraCardType_159
            ExtraCardType_160
            ExtraCardType_161
            ExtraCardType_162
            ExtraCardType_163
            ExtraCardType_164
            ExtraCardType_165
            ExtraCardType_166
            ExtraCardType_167
            ExtraCardType_168
            ExtraCardType_169
            ExtraCardType_170
            ExtraCardType_171
            ExtraCardType_172
            ExtraCardType_173
            ExtraCardType_174
            ExtraCardType_175
            ExtraCardType_176
            ExtraCardType_177
            ExtraCardType_178
            ExtraCardType_179
            ExtraCardType_180
            ExtraCardType_181
            ExtraCardType_182
            ExtraCardType_183
            ExtraCardType_184
            ExtraCardType_185
            ExtraCardType_186
            ExtraCardType_187
            ExtraCardType_188
            ExtraCardType_189
            ExtraCardType_190
            ExtraCardType_191
            ExtraCardType_192
            ExtraCardType_193
            ExtraCardType_194
            ExtraCardType_195
            ExtraCardType_196
            ExtraCardType_197
            ExtraCardType_198
            ExtraCardType_199
            ExtraCardType_200
            ExtraCardType_201
            ExtraCardType_202
            ExtraCardType_203
            ExtraCardType_204
            ExtraCardType_205
            ExtraCardType_206
            ExtraCardType_207
            ExtraCardType_208
            ExtraCardType_209
            ExtraCardType_210
            ExtraCardType_211
            ExtraCardType_212
            ExtraCardType_213
            ExtraCardType_214
            ExtraCardType_215
            ExtraCardType_216
            ExtraCardType_217
            ExtraCardType_218
            ExtraCardType_219
            ExtraCardType_220
            ExtraCardType_221
            ExtraCardType_222
            ExtraCardType_223
            ExtraCardType_224
            ExtraCardType_225
            ExtraCardType_226
            ExtraCardType_227
            ExtraCardType_228
            ExtraCardType_229
            ExtraCardType_230
            ExtraCardType_231
            ExtraCardType_232
            ExtraCardType_233
            ExtraCardType_234
            ExtraCardType_235
            ExtraCardType_236
            ExtraCardType_237
            ExtraCardType_238
            ExtraCardType_239
            ExtraCardType_240
            ExtraCardType_241
            ExtraCardType_242
            ExtraCardType_243
            ExtraCardType_244
            ExtraCardType_245
            ExtraCardType_246
            ExtraCardType_247
            ExtraCardType_248
            ExtraCardType_249
            ExtraCardType_250
            ExtraCardType_251
            ExtraCardType_252
            ExtraCardType_253
            ExtraCardType_254
            ''' <summary>
            ''' This is the last implicit member, 170.
            ''' </summary>
            ExtraCardType_255
            ''' <summary>
            ''' Other is 171, the number right after ExtraCardType_255. A member inserted between
            ''' the two without a value would also get 171, and Visual Basic accepts the duplicate.
            ''' </summary>
            Other = 171
            ''' <summary>
            ''' None is 172, not 0. A check for "no card type" must compare with None, since 0 is
            ''' FeliCa.
            ''' </summary>
            None = 172
        End Enum
        ''' <summary>
        ''' ユーザー情報保持情報を定義する
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum EUserKey
            ''' <summary>
            ''' ユーザー名
            ''' </summary>
            ''' <remarks></remarks>
            UserName = 0
            ''' <summary>
            ''' パスワード
            ''' </summary>
            ''' <remarks></remarks>
            Password = 1
            ''' <summary>
            ''' メールアドレス
            ''' </summary>
            ''' <remarks></remarks>
            Address = 2
            ''' <summary>
            ''' トラック名
            ''' </summary>
            ''' <remarks></remarks>
            TrackName = 3
            ''' <summary>
            ''' フラグ
            ''' </summary>
            ''' <remarks></remarks>
            EditFlag = 4
            ''' <summary>
            ''' 格納オブジェクト
            ''' </summary>
            ''' <remarks></remarks>
            UserInfoObject = 5
            ''' <summary>
            ''' カードID
            ''' </summary>
            ''' <remarks></remarks>
            CardId = 6
            ''' <summary>
            ''' 所属認証サーバー
            ''' </summary>
            ''' <remarks></remarks>
            AuthServerName = 7
            ''' <summary>
            ''' カードタイプ
            ''' </summary>
            ''' <remarks></remarks>
            CardType = 8
        End Enum
        ''' <summary>
        ''' トラック情報保持情報を定義する
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum ETrackKey
            ''' <summary>
            ''' トラック情報名
            ''' </summary>
            ''' <remarks></remarks>
            TrackName = 0
            ''' <summary>
            ''' トラック情報パスワード
            ''' </summary>
            ''' <remarks></remarks>
            TrackPassword = 1
            ''' <summary>
            ''' トラック情報
            ''' </summary>
            ''' <remarks></remarks>
            TrackInfo = 2
            ''' <summary>
            ''' エディットフラグ
            ''' </summary>
            ''' <remarks></remarks>
            EditFlag = 3
            ''' <summary>
            ''' トラック情報
            ''' </summary>
            ''' <remarks></remarks>
            TrackInfoObject = 4
        End Enum
        ''' <summary>
        ''' ファイルチェック結果
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum EStatus As Integer
            ''' <summary>
            ''' 初期値
            ''' </summary>
            ''' <remarks></remarks>
            NONE = 0
            ''' <summary>
            ''' ファイル使用中
            ''' </summary>
            ''' <remarks></remarks>
            ERROR_FILE_USE = 3
            ''' <summary>
            ''' ファイル選択（作成）されていない
            ''' </summary>
            ''' <remarks></remarks>
            ERROR_FILE_SELECT = 7
            ''' <summary>
            ''' ファイルの中身が正しくない
            ''' </summary>
            ''' <remarks></remarks>
            ERROR_FILE_FORMAT = 6
            ''' <summary>
            ''' ファイルの中身が存在しない
            ''' </summary>
            ''' <remarks></remarks>
            ERROR_FILE_TARGET_NOTHING = 5
            ''' <summary>
            ''' 空ファイル
            ''' </summary>
            ''' <remarks></remarks>
            ERROR_FILE_EMPTY = 4
            ''' <summary>
            ''' 正常終了 I_Fax用フォーマットでFTPにIfax設定がある場合
            ''' </summary>
            ''' <remarks></remarks>
            OK = 1
            ''' <summary>
            ''' キャンセル終了 I_Fax用フォーマットでFTPにIfax設定がない場合
            ''' </summary>
            ''' <remarks></remarks>
            CANCEL = 2
            ''' <summary>
            ''' The values 1 to 8 are all in use but declared out of order. This is the highest
            ''' member that CResult.SetV3DataObject maps into.
            ''' </summary>
            ERROR_UNMATCH_PASSWORD = 8
            ''' <summary>
            ''' This value, 9, has no Case in CResult.SetV3DataObject, so a result filled from the
            ''' older library never carries it.
            ''' </summary>
            ERROR_UNSUPPORTED_FILE_FORMAT = 9
        End Enum

    End Class
End Namespace
