Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  ローカライズされた文字列などを検索するための、厳密に型指定されたリソース クラスです。
    '''</summary>
    Partial Friend Module Resources
        
        '''<summary>
        '''  研、書、研書、フットプリント をオペレータコールカウンターにも含めますか？
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_Counter_ScanFaxCounter_ScanPrintColorTotal() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_Counter_ScanFaxCounter_ScanPrintColorTotal", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  カウンター（合計）
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_Counter_TotalCounter() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_Counter_TotalCounter", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  書類
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_Counter_TotalCounter_Document() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_Counter_TotalCounter_Document", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  両面合計
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_Counter_TotalCounter_DuplexTotal() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_Counter_TotalCounter_DuplexTotal", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  用紙
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_Counter_TotalCounter_Paper() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_Counter_TotalCounter_Paper", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  合計
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_Counter_TotalCounter_Total() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_Counter_TotalCounter_Total", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  大判合計
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_Counter_TotalCounter_TotalLarge() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_Counter_TotalCounter_TotalLarge", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  選択されたアドレス帳を削除します。
        '''よろしいですか？
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeleteAbbr() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeleteAbbr", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  選択されたアドレスを削除します。
        '''よろしいですか？
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeleteAddressItem() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeleteAddressItem", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  アドレス帳を全て削除します。
        '''よろしいですか？
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeleteAllAddress() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeleteAllAddress", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  選択されたグループを削除します。
        '''よろしいですか？
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeleteGroup() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeleteGroup", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  アドレス
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceAddress() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceAddress", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  お使いの機器から現在の状態を取得しました。
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceCurrentStatus() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceCurrentStatus", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ADF
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_Adf() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_Adf", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  認証方法・種類
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_AuthMethod_Type() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_AuthMethod_Type", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  生体認証１対多（生体認証(多)）
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_BiometricAuth_OneOnMulti() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_BiometricAuth_OneOnMulti", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  生体認証１対１（生体認証）
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_BiometricAuth_OneOnOne() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_BiometricAuth_OneOnOne", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  カード
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_CardAuth_Type() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_CardAuth_Type", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  カードのみ
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_CardAuth_Type_CardOnly() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_CardAuth_Type_CardOnly", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  カード＋パスワード
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_CardAuth_Type_CardWithPassword() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_CardAuth_Type_CardWithPassword", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Ｃ－センターステイプル
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_CenterStaple() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_CenterStaple", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Ｃ－コーナーステイプル
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_CornerStaple() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_CornerStaple", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Ｏ－カバー挿入
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_CoverInsert() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_CoverInsert", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  機器認証
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_DeviceAuthMethod() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_DeviceAuthMethod", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  両面
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_Duplex() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_Duplex", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Fax1
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_Fax1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_Fax1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Fax2
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_Fax2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_Fax2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ハードディスク
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_HDD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_HDD", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  デポ(外付HDD)
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_HDD_Depo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_HDD_Depo", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ハードディスク空き容量
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_HDD_Total() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_HDD_Total", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ハードディスク使用量
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_HDD_Used() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_HDD_Used", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  プリンター保留ジョブ
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_HoldPrinter() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_HoldPrinter", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  固定トレイ設定
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_Input_FixedTray() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_Input_FixedTray", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  大量排紙トレイ
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_Input_Lcc() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_Input_Lcc", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ＬＣＴトレイ
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_Input_Lct() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_Input_Lct", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  マルチマニュアルトレイ
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_Input_MultiManual() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_Input_MultiManual", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ユニバーサルトレイ
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_Input_UniversalTray() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_Input_UniversalTray", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  給紙トレイ
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_InputTray() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_InputTray", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  装置状態
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_Installed() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_Installed", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  インターネットＦＡＸ
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_InternetFax() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_InternetFax", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ＩＰアドレスＦＡＸ
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_IPAddressFax() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_IPAddressFax", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  内三つ折り
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_LetterFold() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_LetterFold", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  中到とじ・二つ折り（しおり製本）
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_MagazineFolding() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_MagazineFolding", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  メールビン(Ｏ-メールビン)
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_MailBin() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_MailBin", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  オンボードメモリー
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_Memory() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_Memory", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  未設置
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_NotInstalled() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_NotInstalled", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  2 穴パンチ
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_Punch2Point() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_Punch2Point", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  3 穴パンチ
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_Punch3Point() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_Punch3Point", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  4 穴パンチ
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_Punch4Point() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_Punch4Point", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  中綴じ製本
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_SaddleStich() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_SaddleStich", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  情報管理
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_SecurityLevel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_SecurityLevel", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  シフトトレイ
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_Shift() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_Shift", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Ｗ－ダブルステイプル（サイドステイプル）
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_SideStaple() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_SideStaple", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ＳＩＰＦＡＸ
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_SIPFAX() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_SIPFAX", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  手差しトレイ
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_TrayID_Manual() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_TrayID_Manual", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  給紙トレイ
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_TrayID_PaperInputTray1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_TrayID_PaperInputTray1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  マルチトレイ
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_TrayID_PaperInputTray2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_TrayID_PaperInputTray2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  給紙トレイ1
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_TrayID_Tray1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_TrayID_Tray1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  給紙トレイ2
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_TrayID_Tray2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_TrayID_Tray2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  給紙トレイ3
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_TrayID_Tray3() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_TrayID_Tray3", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  給紙トレイ4
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_TrayID_Tray4() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_TrayID_Tray4", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  給紙トレイ5
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_TrayID_Tray5() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_TrayID_Tray5", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Ｚ－折り（内三つ折り）
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_ZFold() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceOption_ZFold", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  管理者モード中
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceStatus_IsAdminMode() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceStatus_IsAdminMode", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ロック状態
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceStatus_IsDeviceLock() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceStatus_IsDeviceLock", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  割り込み中
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceStatus_IsInterrupt() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceStatus_IsInterrupt", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  節電+
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceStatus_IsLowPower() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceStatus_IsLowPower", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  プログラムアップデート中
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceStatus_IsProgramUpdate() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceStatus_IsProgramUpdate", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  サービスモード中
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceStatus_IsServiceMode() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceStatus_IsServiceMode", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  スリープ中
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceStatus_IsSleep() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceStatus_IsSleep", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  副電源Off中
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceStatus_IsSubPower() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceStatus_IsSubPower", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ＴＷＡＩＮ使用中
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceStatus_IsTwainLock() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceStatus_IsTwainLock", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  動作モード
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceStatus_PowerStatus() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceStatus_PowerStatus", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  プリンタ
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceStatus_Printer() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceStatus_Printer", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  スキャナ
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceStatus_Scanner() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceStatus_Scanner", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  システム稼動状況
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceStatus_SystemStatus() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DeviceStatus_SystemStatus", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  機器へのユーザー登録が使用出来ません。
        '''サーバー設定を確認してください。
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DisableAddUserCozSeverMissing() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DisableAddUserCozSeverMissing", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  選択されたグループに所属しているユーザーも、全て削除されます。
        '''よろしいですか？
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DoDeleteGroup() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_DoDeleteGroup", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ファイルサイズが大きすぎます。
        '''ファイルサイズは、{0}以下のアドレス帳ファイルを選択してください。
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_Error_FileSizeOver() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_Error_FileSizeOver", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  選択された認証方式がすでに使用されています。
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_Error_SelectSameAuthMode() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_Error_SelectSameAuthMode", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  生体認証が有効なため「カード認証(カード)」または、「カード認証(カードと
        '''パスワード)」は選択できません。
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_Error_UnselectableAuthMode() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_Error_UnselectableAuthMode", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Ｆ区分
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_EthernetType() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_EthernetType", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  依存関係によりアドレス帳のデータの一部が踏破できませんでした。
        '''アドレス帳の数が機器の許容数を超えています。
        '''対象のデータは{0}件です。
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_FailedAbbrListLimitOver() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_FailedAbbrListLimitOver", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  データの読込中に、予期せぬエラーが発生しました。
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_FailedDataLoad() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_FailedDataLoad", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ファイル内にデータがありません。
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_FailedFileDataNothing() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_FailedFileDataNothing", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ファイルが空です。
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_FailedFileEmpty() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_FailedFileEmpty", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ファイル形式に問題がある、またはデータが壊れているためインポートできません。
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_FailedFileFormat() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_FailedFileFormat", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ファイル選択に失敗しました。
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_FailedFileSelect() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_FailedFileSelect", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ファイルにアクセスしてください。
        '''ファイルに使用されているパスワードが機器に設定されているパスワードと異なるため、ファイルが使用できません。
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_FailedFileUnmatchPassword() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_FailedFileUnmatchPassword", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  サポートされていないファイル形式のため、インポートできません。
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_FailedFileUnsuportedFormat() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_FailedFileUnsuportedFormat", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ファイルが使用されているため、ファイル選択できません。
        '''をローカライズした文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_FailedFileUsing() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh10Plugin_Message_FailedFileUsing", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
