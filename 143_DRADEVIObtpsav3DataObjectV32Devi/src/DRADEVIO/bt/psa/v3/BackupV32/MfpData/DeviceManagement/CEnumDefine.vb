Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device

Namespace Global.DRADEVIO.bt.psa.v3.BackupV32.MfpData.DeviceManagement
    Public Class CEnumDefine

        ''' <summary>
        ''' Members are numbered from 0 in declaration order, so inserting one in the middle changes the
        ''' numbers of all the members after it.
        ''' </summary>
        Public Enum EFunction

            '機種名、FW バージョン情報取得
            BasicInfo
            '管理者設定
            Administrator
            '認証装置
            Authentication
            'アドレス帳
            Address
            'ボックス
            Box
            'HDD バックアップ
            HddBackup
            'フォントダウンロード
            FontDownload
            'パスワード変更
            ChangePassword
            '日時変更
            ChangeDateTime
            'ネットワーク設定のクリア
            ClearNetworkSetting
            '一括複写
            BulkCopy
            'アドレス帳一括メンテナンス
            AddressBulkMaintenance
            'ユーザー一括メンテナンス
            UserBulkMaintenance
            '課金カード一括メンテナンス
            TrackBulkMaintenance
            'ルート証明書一括メンテナンス
            RootCertificateBulkMaintenance
            '一括コンフィグファイル
            BulkConfigFile

        End Enum

        ''' <summary>
        ''' 各機能に対して、読み込み指定を行っていた場合であっても、
        ''' そもそもその機能がサポートされていない機器であったり、権限がなかったなどの理由が
        ''' 存在する場合が多々あるため、読み込み時点でエラーになった場合の理由を示すための enum列挙子
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum EFunctionState
            ''' <summary>
            ''' Enable is first, so it is the default value of a field of this type.
            ''' </summary>
            Enable
            NotSupport
            NoPermission
        End Enum


        ''' <summary>
        ''' オーナーレファレンスへの参照分をデバイスから取得するか、ファイルから取得するかを判別するenum
        ''' 乱用しない！・・しないでほしい
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum ELoadOption
            ''' <summary>
            ''' FromDevice is the default both for this enum and in CLoadConfig.
            ''' </summary>
            FromDevice
            FromFile
        End Enum

    End Class
End Namespace
