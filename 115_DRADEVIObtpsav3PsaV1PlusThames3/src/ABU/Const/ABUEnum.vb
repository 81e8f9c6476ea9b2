Namespace ABU.Const
    ''' <summary>
    ''' Holder only. The enums are referenced as ABUEnum.EABUDataStatus and ABUEnum.EABUItemNo.
    ''' EABUItemNo runs from 0 to 98 with no gaps. Program (9) and ProgramNo (56), and ProName (4)
    ''' and ProgramType (69), share descriptions but are distinct values.
    ''' </summary>
    Public Class ABUEnum
        ''' <summary>
        ''' OK is 0, so an unset field of this type reads as OK. Every member of both enums has an
        ''' explicit value, so reordering or removing a member does not renumber the others.
        ''' </summary>
        Public Enum EABUDataStatus
            ''' <summary>
            ''' データ設定OK
            ''' </summary>
            OK = 0

            ''' <summary>
            ''' 重複
            ''' </summary>
            Duplicate = 1

            ''' <summary>
            ''' 既にエントリされている
            ''' </summary>
            AlreadyEntry = 2

            ''' <summary>
            ''' データエラーによる不能な処理
            ''' </summary>
            DataError = 3

        End Enum
        ''' <summary>
        ''' ABU項目番号
        ''' </summary>
        Public Enum EABUItemNo

            ''' <summary>
            ''' 設定中のワンタッチキー
            ''' </summary>
            OneTouchNo = 0

            ''' <summary>
            ''' 名称
            ''' </summary>
            IndexName = 1

            ''' <summary>
            ''' ワンタッチキー種別
            ''' </summary>
            OneTouchType = 2

            ''' <summary>
            ''' 短縮キー種別
            ''' </summary>
            TanName = 3

            ''' <summary>
            ''' プログラム種別
            ''' </summary>
            ProName = 4

            ''' <summary>
            ''' サブアドレス種別
            ''' </summary>
            SubName = 5

            ''' <summary>
            ''' MainSub
            ''' </summary>
            MainSub = 6

            ''' <summary>
            ''' 通信モード
            ''' </summary>
            ComMode = 7

            ''' <summary>
            ''' 短縮番号
            ''' </summary>
            AbbrNo = 8

            ''' <summary>
            ''' プログラムNo
            ''' </summary>
            Program = 9

            ''' <summary>
            ''' 宛先(IN-TFT送信)
            ''' </summary>
            AddressPhone_EmailToPC = 10

            ''' <summary>
            ''' エンコード(IN-TFT送信)
            ''' </summary>
            Encoding_EmailToPC = 11

            ''' <summary>
            ''' ファイル形式(IN-TFT送信)
            ''' </summary>
            FileType_EmailToPC = 12

            ''' <summary>
            ''' 宛先(G3Fax)
            ''' </summary>
            AddressPhone_G3 = 13

            ''' <summary>
            ''' Fコード・サブアドレス(G3Fax)
            ''' </summary>
            FCodeSubAddress_G3 = 14

            ''' <summary>
            ''' Fコード・パスワード(G3Fax)
            ''' </summary>
            FCodePassWord_G3 = 15

            ''' <summary>
            ''' SEP(G3Fax)
            ''' </summary>
            SEP_G3 = 16

            ''' <summary>
            ''' 最大送信速度(G3Fax)
            ''' </summary>
            MaxTXSpreed_G3 = 17

            ''' <summary>
            ''' 国際伝送(G3Fax)
            ''' </summary>
            International_G3 = 18

            ''' <summary>
            ''' 宛先(TFT→ファイル送信))
            ''' </summary>
            AddressPhone_ScanToServer = 19

            ''' <summary>
            ''' ファイル分割(TFT→ファイル送信))
            ''' </summary>
            Encoding_ScanToServer = 20

            ''' <summary>
            ''' ファイル形式(TFT→ファイル送信)
            ''' </summary>
            FileType_ScanToServer = 21

            ''' <summary>
            ''' ディレクトリパス(TFT→ファイル送信)
            ''' </summary>
            Directory_ScanToServer = 22

            ''' <summary>
            ''' ログイン名(TFT→ファイル送信)
            ''' </summary>
            LoginName_ScanToServer = 23

            ''' <summary>
            ''' ログインパスワード(TFT→ファイル送信)
            ''' </summary>
            LoginPassword_ScanToServer = 24

            ''' <summary>
            ''' ポート番号(TFT→ファイル送信)
            ''' </summary>
            PortNumber_ScanToServer = 25

            ''' <summary>
            ''' プロキシ経由送信(TFT→ファイル送信)
            ''' </summary>
            ProxyUse_ScanToServer = 26

            ''' <summary>
            ''' Passiveモード(FTP送信)
            ''' </summary>
            PassiveMode_ScanToServer = 27

            ''' <summary>
            ''' Anonymous(FTP送信)
            ''' </summary>
            Anonymous_ScanToServer = 28

            ''' <summary>
            ''' ファイル分割(TFT→HDD)
            ''' </summary>
            Encoding_ScanToHDD = 29

            ''' <summary>
            ''' ファイル形式(TFT→HDD)
            ''' </summary>
            FileType_ScanToHDD = 30

            ''' <summary>
            ''' ファイル名Boxid(TFT→HDD)
            ''' </summary>
            BoxID_ScanToHDD = 31

            ''' <summary>
            ''' 宛先(Scanner)
            ''' </summary>
            AddressPhone_Scanner = 32

            ''' <summary>
            ''' ファイル分割(Scanner)
            ''' </summary>
            Encoding_Scanner = 33

            ''' <summary>
            ''' ファイル形式(Scanner)
            ''' </summary>
            FileType_Scanner = 34

            ''' <summary>
            ''' ポート番号(Scanner)
            ''' </summary>
            PortNumber_Scanner = 35

            ''' <summary>
            ''' 宛先(Email)
            ''' </summary>
            AddressPhone_Email = 36

            ''' <summary>
            ''' 送信サイズ(Email)
            ''' </summary>
            TxSize_Email = 37

            ''' <summary>
            ''' 送信品質(Email)
            ''' </summary>
            TxQuality_Email = 38

            ''' <summary>
            ''' エンコード(Email)
            ''' </summary>
            Encoding_Email = 39

            ''' <summary>
            ''' 宛先(LanFax)
            ''' </summary>
            AddressPhone_LanFax = 40

            ''' <summary>
            ''' ポート番号(LanFax)
            ''' </summary>
            PortNumber_LanFax = 41

            ''' <summary>
            ''' カラー能力(LanFax)
            ''' </summary>
            ColorAbility_LanFax = 42

            ''' <summary>
            ''' SMTPユーザーID(LanFax)
            ''' </summary>
            SMTPUserID_LanFax = 43

            ''' <summary>
            ''' SMTPパスワード(LanFax)
            ''' </summary>
            SMTPPassword_LanFax = 44

            ''' <summary>
            ''' 宛先(IP-Relay)
            ''' </summary>
            AddressPhone_IPRelay = 45

            ''' <summary>
            ''' 送信サイズ(IP-Relay)
            ''' </summary>
            TxSize_IPRelay = 46

            ''' <summary>
            ''' 送信品質(IP-Relay)
            ''' </summary>
            TxQuality_IPRelay = 47

            ''' <summary>
            ''' エンコード(IP-Relay)
            ''' </summary>
            Encoding_IPRelay = 48

            ''' <summary>
            ''' リレーサーバ局番(IP-Relay)
            ''' </summary>
            RelayNo_IPRelay = 49

            ''' <summary>
            ''' 宛先(SMB)
            ''' </summary>
            AddressPhone_PCSMB = 50

            ''' <summary>
            ''' ファイル分割(SMB)
            ''' </summary>
            Encoding_PCSMB = 51

            ''' <summary>
            ''' ファイル形式(SMB)
            ''' </summary>
            FileType_PCSMB = 52

            ''' <summary>
            ''' ファイルパス(SMB)
            ''' </summary>
            FilePath_PCSMB = 53

            ''' <summary>
            ''' ログイン名(SMB)
            ''' </summary>
            LoginName_PCSMB = 54

            ''' <summary>
            ''' ログインパスワード(SMB)
            ''' </summary>
            LoginPassword_PCSMB = 55

            ''' <summary>
            ''' プログラムNo
            ''' </summary>
            ProgramNo = 56

            ''' <summary>
            ''' TSI
            ''' </summary>
            TSI = 57

            ''' <summary>
            ''' 画質
            ''' </summary>
            ImageQuality = 58

            ''' <summary>
            ''' 濃度
            ''' </summary>
            Contrast = 59

            ''' <summary>
            ''' リアルタイム送信
            ''' </summary>
            RealTime = 60

            ''' <summary>
            ''' TXスタンプ
            ''' </summary>
            TXMarker = 61

            ''' <summary>
            ''' TX確認レポート
            ''' </summary>
            TXReport = 62

            ''' <summary>
            ''' TXパスワード
            ''' </summary>
            PassWordTX = 63

            ''' <summary>
            ''' 縮小/拡大
            ''' </summary>
            Reduction = 64

            ''' <summary>
            ''' 2 in 1送信
            ''' </summary>
            TwoInOne = 65

            ''' <summary>
            ''' 両面送信
            ''' </summary>
            TwoSidedTx = 66

            ''' <summary>
            ''' 宛先差込
            ''' </summary>
            DestInsert = 67

            ''' <summary>
            ''' 優先TX
            ''' </summary>
            PriorityTX = 68

            ''' <summary>
            ''' プログラム種別
            ''' </summary>
            ProgramType = 69

            ''' <summary>
            ''' 親展暗証
            ''' </summary>
            ConfTXPassWord = 70

            ''' <summary>
            ''' 親展ボックスNo
            ''' </summary>
            ConfMailNumber = 71

            ''' <summary>
            ''' タイマー設定
            ''' </summary>
            TimerSet = 72

            ''' <summary>
            ''' タイマー設定指定値
            ''' </summary>
            TimerSetValue = 73

            ''' <summary>
            ''' リモートコピー設定有無
            ''' </summary>
            RemoteCopy = 74

            ''' <summary>
            ''' リモートコピー数
            ''' </summary>
            RemoteCopyCount = 75

            ''' <summary>
            ''' 親展TX種別
            ''' </summary>
            ConfTX = 76

            ''' <summary>
            ''' 圧縮サイズ
            ''' </summary>
            ComSize = 77

            ''' <summary>
            ''' 返信用ワンタッチ
            ''' </summary>
            OneTouchForReply = 78

            ''' <summary>
            ''' Email件名固定Email
            ''' </summary>
            OneTouchForEmail = 79

            ''' <summary>
            ''' Email件名固定可否
            ''' </summary>
            SubjectSelect = 80

            ''' <summary>
            ''' 回転送信
            ''' </summary>
            RotationTX = 81

            ''' <summary>
            ''' ファイル名指定
            ''' </summary>
            FileNameToEmail = 82

            ''' <summary>
            ''' 原稿方向
            ''' </summary>
            OriginalDirection = 83

            ''' <summary>
            ''' 原稿綴じ方向
            ''' </summary>
            OriginalBind = 84

            ''' <summary>
            ''' TX完了レポートの一斉通知
            ''' </summary>
            TXReportBroadcast = 85

            ''' <summary>
            ''' 準備処理
            ''' </summary>
            Preparation = 86

            ''' <summary>
            ''' 解像度
            ''' </summary>
            Resolution = 87

            ''' <summary>
            ''' ファイル形式
            ''' </summary>
            FileFormat = 88

            ''' <summary>
            ''' ページ分割送信
            ''' </summary>
            PageDivision = 89

            ''' <summary>
            ''' サブアドレス
            ''' </summary>
            SubAddress = 90

            ''' <summary>
            ''' 主コード
            ''' </summary>
            MainAddress = 91

            ''' <summary>
            ''' 空項目
            ''' </summary>
            NothingItem = 92

            ''' <summary>
            ''' 宛先(SIPFax)
            ''' </summary>
            AddressPhone_SipFax = 93

            ''' <summary>
            ''' 送信サイズ(SIPFax)
            ''' </summary>
            TxSize_SipFax = 94

            ''' <summary>
            ''' 送信品質(SIPFax)
            ''' </summary>
            TxQuality_SipFax = 95

            ''' <summary>
            ''' エンコード(SIPFax)
            ''' </summary>
            Encoding_SipFax = 96

            ''' <summary>
            ''' ポート番号(SIPFax)
            ''' </summary>
            PortNumber_SipFax = 97

            ''' <summary>
            ''' カラー能力(SIPFax)
            ''' </summary>
            ColorAbility_SipFax = 98

        End Enum
    End Class


End Namespace
