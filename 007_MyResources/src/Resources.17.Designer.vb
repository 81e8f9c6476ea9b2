Option Strict On
Option Explicit On


Namespace My.Resources
    
    '''<summary>
    '''  ローカライズされた文字列などを検索するための、厳密に型指定されたリソース クラスです。
    '''</summary>
    Partial Friend Module Resources
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FDeviceView_pnlButton_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FDeviceView_pnlButton_lnkHelp_" & _ 
                        "ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  [&lt;AA_タイトル_機能選択&gt;]。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FDeviceView_pnlMain_pnlLeft_lblSelectFunction_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FDeviceView_pnlMain_pnlLeft_lbl" & _ 
                        "SelectFunction_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  機能を選択してください。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FDeviceView_pnlMain_pnlLeft_lblSelectFunction_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FDeviceView_pnlMain_pnlLeft_lbl" & _ 
                        "SelectFunction_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  [&lt;AA_タイトル_暗号&gt;]。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FileIO_FInputCryptoKey() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FileIO_FInputCryptoKey", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  キャンセル
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FileIO_FInputCryptoKey_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FileIO_FInputCryptoKey_btnCancel"& _ 
                        "", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  キャンセル
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FileIO_FInputCryptoKey_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FileIO_FInputCryptoKey_btnCancel"& _ 
                        "_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  OK
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FileIO_FInputCryptoKey_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FileIO_FInputCryptoKey_btnOK",  _
                        resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  OK
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FileIO_FInputCryptoKey_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FileIO_FInputCryptoKey_btnOK_To"& _ 
                        "olTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  パスワード
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FileIO_FInputCryptoKey_lblPassword() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FileIO_FInputCryptoKey_lblPassw"& _ 
                        "ord", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  [&lt;AA_ラベル_パスワード&gt;]。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FileIO_FInputCryptoKey_lblPassword_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FileIO_FInputCryptoKey_lblPassw"& _ 
                        "ord_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  パスワードを入力してください。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FileIO_FInputCryptoKey_lblPassword_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FileIO_FInputCryptoKey_lblPassw"& _ 
                        "ord_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  暗号キーのパスワードを入力してください。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FileIO_FInputCryptoKey_lblPassword_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FileIO_FInputCryptoKey_lblPassw"& _ 
                        "ord_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  [&lt;AA_ラベル_パスワード確認&gt;]。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FileIO_FInputCryptoKey_lblPasswordConfirm_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FileIO_FInputCryptoKey_lblPassw"& _ 
                        "ordConfirm_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  パスワード（確認）を入力してください。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FileIO_FInputCryptoKey_lblPasswordConfirm_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FileIO_FInputCryptoKey_lblPassw"& _ 
                        "ordConfirm_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ヘルプ
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FileIO_FInputCryptoKey_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FileIO_FInputCryptoKey_lnkHelp",  _
                        resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ヘルプ
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FileIO_FInputCryptoKey_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FileIO_FInputCryptoKey_lnkHelp_T"& _ 
                        "oolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  パスワードが一致しません。再入力してください。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FileIO_FInputCryptoKey_PasswordError() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FileIO_FInputCryptoKey_Password"& _ 
                        "Error", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  暗号キーのパスワードを入力してください。入力可能な文字は半角英数字、記号 （~ ! @ # $ % ^ &amp; * ( ) _ - = + [ ] { } ; : / , . &lt; &gt; ? | ` ‘ ” \ アポストロフィ スペース）です。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FileIO_FInputCryptoKey_txtPassword_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FileIO_FInputCryptoKey_txtPass"& _ 
                        "word_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  パスワード（確認）を入力してください。入力可能な文字は半角英数字、記号 （~ ! @ # $ % ^ &amp; * ( ) _ - = + [ ] { } ; : / , . &lt; &gt; ? | ` ‘ ” \ アポストロフィ スペース）です。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FileIO_FInputCryptoKey_txtPasswordConfirm_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FileIO_FInputCryptoKey_txtPass"& _ 
                        "wordConfirm_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  [&lt;AA_タイトル_ロード確認&gt;]。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadConfirm() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadConfirm", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cancel
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadConfirm_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadConfirm_btnCancel", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ロードをキャンセルし、閉じます。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadConfirm_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadConfirm_btnCancel_ToolTip",  _
                        resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ロード
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadConfirm_btnLoad_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadConfirm_btnLoad_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ファイルからロードします。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadConfirm_btnLoad_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadConfirm_btnLoad_Acs_ToolTip",  _
                        resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  [&lt;AA_ラベル_グループ&gt;]
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadConfirm_lblGroup() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadConfirm_lblGroup", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  グループを表示します（表示のみです）。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadConfirm_lblGroup_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadConfirm_lblGroup_ToolTip",  _
                        resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  グループ :
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadConfirm_lblGroupLabel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadConfirm_lblGroupLabel", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  グループ名のラベル
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadConfirm_lblGroupLabel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadConfirm_lblGroupLabel_ToolT"& _ 
                        "ip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  [&lt;AA_ラベル_MFPアドレス&gt;]
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadConfirm_lblMfpAddress() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadConfirm_lblMfpAddress", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  MFPのIPアドレスを表示します（表示のみです）。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadConfirm_lblMfpAddress_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadConfirm_lblMfpAddress_ToolT"& _ 
                        "ip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  MFPのIPアドレス
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadConfirm_lblMfpAddressLabel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadConfirm_lblMfpAddressLabel",  _
                        resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  MFPアドレス
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadConfirm_lblMfpAddressLabel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadConfirm_lblMfpAddressLabel_T"& _ 
                        "oolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  [&lt;AA_ラベル_登録名&gt;]
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadConfirm_lblRegistname() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadConfirm_lblRegistname", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  登録名を表示します（表示のみです）
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadConfirm_lblRegistname_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadConfirm_lblRegistname_ToolTi"& _ 
                        "p", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  登録名 :
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadConfirm_lblRegistnameLabel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadConfirm_lblRegistnameLabel", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  登録名ラベル
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadConfirm_lblRegistnameLabel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadConfirm_lblRegistnameLabel_"& _ 
                        "ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  [&lt;AA_ラベル_タイトル&gt;]
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadConfirm_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadConfirm_lblTitle", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  以下の機器に機器情報ファイルをロードしますか？
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadConfirm_lblTitle_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadConfirm_lblTitle_ToolTip",  _
                        resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ヘルプ
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadConfirm_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadConfirm_lnkHelp", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ヘルプを開きます。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadConfirm_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadConfirm_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  [&lt;AA_タイトル_ロード設定&gt;]。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  キャンセル
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_btnCancel_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_btnCancel_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ロード設定画面を閉じます。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_btnCancel_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_btnCancel_Acs_ToolT"& _ 
                        "ip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ロード
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_btnLoad_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_btnLoad_AcsD", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ファイルまたは機器から機器情報ファイルをロードします。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_btnLoad_AcsD_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_btnLoad_AcsD_ToolTi"& _ 
                        "p", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  [&lt;AA_グループ_ロード設定&gt;]。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_grpLoadSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_grpLoadSetting", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  最終更新日時 :
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_grpLoadSetting_lblLastestAccessDate() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_grpLoadSetting_lblLas"& _ 
                        "testAccessDate", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  最終更新日時のラベル
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_grpLoadSetting_lblLastestAccessDate_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_grpLoadSetting_lblLas"& _ 
                        "testAccessDate_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  [&lt;AA_ラベル_ロードする機能&gt;]
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_grpLoadSetting_lblLoadFunction() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_grpLoadSetting_lblLoa"& _ 
                        "dFunction", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ロードする機能の候補を表示します（表示のみです）。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_grpLoadSetting_lblLoadFunction_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_grpLoadSetting_lblLoa"& _ 
                        "dFunction_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  [&lt;AA_ラベル_ロードオプション&gt;]。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_grpLoadSetting_lblLoadOption() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_grpLoadSetting_lblLoa"& _ 
                        "dOption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ロードオプションを表示します（表示のみです）。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_grpLoadSetting_lblLoadOption_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_grpLoadSetting_lblLoa"& _ 
                        "dOption_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  [&lt;AA_チェックボックス_アドレス&gt;]
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_grpLoadSetting_pnlAddressSetting_No_chkAddress_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_grpLoadSetting_pnlAd"& _ 
                        "dressSetting_No_chkAddress_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  アドレスをロードオプションとして使用するかどうかを選択します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_grpLoadSetting_pnlAddressSetting_No_chkAddress_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_grpLoadSetting_pnlAd"& _ 
                        "dressSetting_No_chkAddress_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  アドレス帳最終更新日時 :
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_grpLoadSetting_pnlAddressSetting_No_lblAddressLastAccessDate_No() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_grpLoadSetting_pnlAd"& _ 
                        "dressSetting_No_lblAddressLastAccessDate_No", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  アドレス帳最終更新日時ラベル
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_grpLoadSetting_pnlAddressSetting_No_lblAddressLastAccessDate_No_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_grpLoadSetting_pnlAd"& _ 
                        "dressSetting_No_lblAddressLastAccessDate_No_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  [&lt;AA_ラジオボタン_機器からロード&gt;]
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_grpLoadSetting_pnlAddressSetting_No_rdoAddressLoadFromDevice_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_grpLoadSetting_pnlAd"& _ 
                        "dressSetting_No_rdoAddressLoadFromDevice_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  機器からアドレスをロードします。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_grpLoadSetting_pnlAddressSetting_No_rdoAddressLoadFromDevice_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_grpLoadSetting_pnlAd"& _ 
                        "dressSetting_No_rdoAddressLoadFromDevice_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  [&lt;AA_ラジオボタン_ファイルからロード&gt;]
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_grpLoadSetting_pnlAddressSetting_No_rdoAddressLoadFromFile_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_grpLoadSetting_pnlAd"& _ 
                        "dressSetting_No_rdoAddressLoadFromFile_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ファイルからアドレスをロードします。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_grpLoadSetting_pnlAddressSetting_No_rdoAddressLoadFromFile_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_grpLoadSetting_pnlAd"& _ 
                        "dressSetting_No_rdoAddressLoadFromFile_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  [&lt;AA_チェックボックス_管理設定&gt;]
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_grpLoadSetting_pnlAdminSetting_No_chkAdmin_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_grpLoadSetting_pnlAd"& _ 
                        "minSetting_No_chkAdmin_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  管理設定をロードオプションとして使用するかどうかを選択します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_grpLoadSetting_pnlAdminSetting_No_chkAdmin_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_grpLoadSetting_pnlAd"& _ 
                        "minSetting_No_chkAdmin_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  管理設定最終更新日時 :
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_grpLoadSetting_pnlAdminSetting_No_lblAdminLastAccessDate_No() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_grpLoadSetting_pnlAd"& _ 
                        "minSetting_No_lblAdminLastAccessDate_No", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  管理設定最終更新日時のラベル
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_grpLoadSetting_pnlAdminSetting_No_lblAdminLastAccessDate_No_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_grpLoadSetting_pnlAd"& _ 
                        "minSetting_No_lblAdminLastAccessDate_No_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  [&lt;AA_ラジオボタン_機器からロード&gt;]
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_grpLoadSetting_pnlAdminSetting_No_rdoAdminLoadFromDevice_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_grpLoadSetting_pnlAd"& _ 
                        "minSetting_No_rdoAdminLoadFromDevice_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  機器から管理設定をロードします。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_grpLoadSetting_pnlAdminSetting_No_rdoAdminLoadFromDevice_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_grpLoadSetting_pnlAd"& _ 
                        "minSetting_No_rdoAdminLoadFromDevice_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  [&lt;AA_ラジオボタン_ファイルからロード&gt;]
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_grpLoadSetting_pnlAdminSetting_No_rdoAdminLoadFromFile_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_grpLoadSetting_pnlAd"& _ 
                        "minSetting_No_rdoAdminLoadFromFile_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ファイルから管理設定をロードします。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_grpLoadSetting_pnlAdminSetting_No_rdoAdminLoadFromFile_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_grpLoadSetting_pnlAd"& _ 
                        "minSetting_No_rdoAdminLoadFromFile_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  [&lt;AA_チェックボックス_認証&gt;]
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_grpLoadSetting_pnlAuthenticationSetting_No_chkAuthentication_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_grpLoadSetting_pnlAu"& _ 
                        "thenticationSetting_No_chkAuthentication_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  認証設定をロードオプションとして使用するかどうかを選択します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_grpLoadSetting_pnlAuthenticationSetting_No_chkAuthentication_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_grpLoadSetting_pnlAu"& _ 
                        "thenticationSetting_No_chkAuthentication_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  認証設定最終更新日時 :
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_grpLoadSetting_pnlAuthenticationSetting_No_lblAuthLastAccessDate_No() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_grpLoadSetting_pnlAu"& _ 
                        "thenticationSetting_No_lblAuthLastAccessDate_No", resourceCulture)
            End Get
        End Property
        
    End Module
End Namespace
