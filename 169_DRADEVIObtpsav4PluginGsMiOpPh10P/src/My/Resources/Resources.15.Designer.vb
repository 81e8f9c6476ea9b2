Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    Friend Module Resources
        
        
        '''<summary>
        '''  Looks up a localized string similar to 書き込み済み.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteStartPanel_grpUser_lblUserAfterCount_No() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteS"& _ 
                        "tartPanel_grpUser_lblUserAfterCount_No", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to ユーザー数：൜.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteStartPanel_grpUser_lblUserAfterCount_No_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteS"& _ 
                        "tartPanel_grpUser_lblUserAfterCount_No_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to カウントテーブル番号.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteStartPanel_grpUser_lblUserBefore() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteS"& _ 
                        "tartPanel_grpUser_lblUserBefore", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to このカウントテーブル番号での、コピー/プリントモードおよびファクスモードの加算方式を書き換えます。.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteStartPanel_grpUser_lblUserBefore_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteS"& _ 
                        "tartPanel_grpUser_lblUserBefore_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to ユーザー数：൜.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteStartPanel_grpUser_lblUserBeforeCount_No() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteS"& _ 
                        "tartPanel_grpUser_lblUserBeforeCount_No", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to 書き込み済みのユーザー数を表示しています。「ＷＩＺアシスタント」プラグインの「書き込み状態の読み込み」で更新できます。.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteStartPanel_grpUser_lblUserBeforeCount_No_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteS"& _ 
                        "tartPanel_grpUser_lblUserBeforeCount_No_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to ユーザー数：൜.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteStartPanel_grpUser_lblUserCountRange_No() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteS"& _ 
                        "tartPanel_grpUser_lblUserCountRange_No", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to 書き込めるユーザー数の範囲を表示しています。.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteStartPanel_grpUser_lblUserCountRange_No_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteS"& _ 
                        "tartPanel_grpUser_lblUserCountRange_No_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to 加算方式：.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteStartPanel_Label1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteS"& _ 
                        "tartPanel_Label1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to ユーザー数を加算する方式を選択します。.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteStartPanel_Label1_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteS"& _ 
                        "tartPanel_Label1_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to ユーザー数の範囲：.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteStartPanel_lblMaxEntry() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteS"& _ 
                        "tartPanel_lblMaxEntry", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to ユーザー数の範囲を表示しています。.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteStartPanel_lblMaxEntry_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteS"& _ 
                        "tartPanel_lblMaxEntry_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to ユーザー数：1～250.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteStartPanel_lblMaxEntryCount_No() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteS"& _ 
                        "tartPanel_lblMaxEntryCount_No", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to 書き込めるユーザー数の範囲を表示しています。.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteStartPanel_lblMaxEntryCount_No_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_ChangeCounterArea_ChangeCounterAreaWriteS"& _ 
                        "tartPanel_lblMaxEntryCount_No_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to カウントテーブル設定.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_ChangeCounterArea_FWizardMain() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_ChangeCounterArea_FWizardMain", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to 前へ.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_ChangeCounterArea_FWizardMain_pnlFooter_No_btnBack_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_ChangeCounterArea_FWizardMain_pnlFooter_No"& _ 
                        "_btnBack_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to 前の画面に戻ります。.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_ChangeCounterArea_FWizardMain_pnlFooter_No_btnBack_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_ChangeCounterArea_FWizardMain_pnlFooter_No"& _ 
                        "_btnBack_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to 中止.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_ChangeCounterArea_FWizardMain_pnlFooter_No_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_ChangeCounterArea_FWizardMain_pnlFooter_No"& _ 
                        "_btnCancel", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to ウィザードを終了し設定を中止します。.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_ChangeCounterArea_FWizardMain_pnlFooter_No_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_ChangeCounterArea_FWizardMain_pnlFooter_No"& _ 
                        "_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to 次へ.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_ChangeCounterArea_FWizardMain_pnlFooter_No_btnNext_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_ChangeCounterArea_FWizardMain_pnlFooter_No"& _ 
                        "_btnNext_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to 次の項目に進みます。.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_ChangeCounterArea_FWizardMain_pnlFooter_No_btnNext_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_ChangeCounterArea_FWizardMain_pnlFooter_No"& _ 
                        "_btnNext_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Web サイトへアクセス.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_ChangeCounterArea_FWizardMain_pnlFooter_No_LinkLabel1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_ChangeCounterArea_FWizardMain_pnlFooter_No"& _ 
                        "_LinkLabel1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Web サイトへ飛びます.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_ChangeCounterArea_FWizardMain_pnlFooter_No_LinkLabel1_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_ChangeCounterArea_FWizardMain_pnlFooter_No"& _ 
                        "_LinkLabel1_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to NENenene.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_ChangeCounterArea_FWizardMain_pnlHeader_No_lblProcess_No() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_ChangeCounterArea_FWizardMain_pnlHeader_No"& _ 
                        "_lblProcess_No", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to ウィザードの進行具合を動的に表示して下さい。.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_ChangeCounterArea_FWizardMain_pnlHeader_No_lblProcess_No_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_ChangeCounterArea_FWizardMain_pnlHeader_No"& _ 
                        "_lblProcess_No_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to スキャンtoフォルダ.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_ChangeCounterArea_FWizardMain_pnlHeader_No_lblTitle_No() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_ChangeCounterArea_FWizardMain_pnlHeader_No"& _ 
                        "_lblTitle_No", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to プラグインのタイトルを動的に表示する.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_ChangeCounterArea_FWizardMain_pnlHeader_No_lblTitle_No_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_ChangeCounterArea_FWizardMain_pnlHeader_No"& _ 
                        "_lblTitle_No_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to mmmm.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_ChangeCounterArea_Title_ChangeCounterAreaWizard() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_ChangeCounterArea_Title_ChangeCounterAreaW"& _ 
                        "izard", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to カウントテーブル設定選択.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_ChangeCounterArea_Title_ChangeModeWizard() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_ChangeCounterArea_Title_ChangeModeWizard", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to カウントテーブル設定変更.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_ChangeCounterArea_Title_ChengeCounterValue() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_ChangeCounterArea_Title_ChengeCounterValue", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to 書き込み失敗.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_ChangeCounterArea_Title_Failed() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_ChangeCounterArea_Title_Failed", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to 設定完了.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_ChangeCounterArea_Title_WizardComplete() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_ChangeCounterArea_Title_WizardComplete", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to 開始.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_ChangeCounterArea_Title_WizardStart() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_ChangeCounterArea_Title_WizardStart", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to 書き込み完了.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_ChangeCounterArea_Title_WriteComplete() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_ChangeCounterArea_Title_WriteComplete", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to 書き込み開始.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_ChangeCounterArea_Title_WriteStart() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_ChangeCounterArea_Title_WriteStart", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to 書き込み中.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_ChangeCounterArea_Title_Writting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_ChangeCounterArea_Title_Writting", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to アカウント選択.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_Controls_FAuthServerSelect() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_Controls_FAuthServerSelect", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to 適用するアカウント:.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_Controls_FAuthServerSelect_Label1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_Controls_FAuthServerSelect_Label1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to アカウントを選択して下さい。.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_Controls_FAuthServerSelect_lblDescription() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_Controls_FAuthServerSelect_lblDescription", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to キャンセル.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_Controls_FAuthServerSelect_pnlButtons_No_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_Controls_FAuthServerSelect_pnlButtons_No_b"& _ 
                        "tnCancel", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to 当画面を解除し、編集を取り消します。.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_Controls_FAuthServerSelect_pnlButtons_No_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_Controls_FAuthServerSelect_pnlButtons_No_b"& _ 
                        "tnCancel_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to 設定.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_Controls_FAuthServerSelect_pnlButtons_No_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_Controls_FAuthServerSelect_pnlButtons_No_b"& _ 
                        "tnOK", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to 編集内容を確定して、当画面を解除します。.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_Controls_FAuthServerSelect_pnlButtons_No_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_Controls_FAuthServerSelect_pnlButtons_No_b"& _ 
                        "tnOK_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to ヘルプ.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_Controls_FAuthServerSelect_pnlButtons_No_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_Controls_FAuthServerSelect_pnlButtons_No_l"& _ 
                        "nkHelp", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to ヘルプを表示します。.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_Controls_FAuthServerSelect_pnlButtons_No_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_Controls_FAuthServerSelect_pnlButtons_No_l"& _ 
                        "nkHelp_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to FAX機能オプション設定.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_Controls_FFaxOptionSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_Controls_FFaxOptionSetting", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to デバイスタイプ.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_Controls_FFaxOptionSetting_grpDeviceTypeSelect() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_Controls_FFaxOptionSetting_grpDeviceTypeSel"& _ 
                        "ect", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to カラーFAX.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_Controls_FFaxOptionSetting_grpDeviceTypeSelect_rdoDeviceTypeColor_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_Controls_FFaxOptionSetting_grpDeviceTypeSel"& _ 
                        "ect_rdoDeviceTypeColor_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to カラーFAXに設定する場合にチェックを入れて下さい。.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_Controls_FFaxOptionSetting_grpDeviceTypeSelect_rdoDeviceTypeColor_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_Controls_FFaxOptionSetting_grpDeviceTypeSel"& _ 
                        "ect_rdoDeviceTypeColor_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to モノクロFAX.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_Controls_FFaxOptionSetting_grpDeviceTypeSelect_rdoDeviceTypeMono_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_Controls_FFaxOptionSetting_grpDeviceTypeSel"& _ 
                        "ect_rdoDeviceTypeMono_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to モノクロFAXに設定する場合にチェックを入れて下さい。.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_Controls_FFaxOptionSetting_grpDeviceTypeSelect_rdoDeviceTypeMono_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_Controls_FFaxOptionSetting_grpDeviceTypeSel"& _ 
                        "ect_rdoDeviceTypeMono_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to 送信モードタイプ.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_Controls_FFaxOptionSetting_grpSendModeSelect() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_Controls_FFaxOptionSetting_grpSendModeSelec"& _ 
                        "t", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to 一般電話回線FAX.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_Controls_FFaxOptionSetting_grpSendModeSelect_rdoFax_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_Controls_FFaxOptionSetting_grpSendModeSelec"& _ 
                        "t_rdoFax_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to 一般電話回線FAXに設定する場合にチェックを入れて下さい。.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_Controls_FFaxOptionSetting_grpSendModeSelect_rdoFax_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_Controls_FFaxOptionSetting_grpSendModeSelec"& _ 
                        "t_rdoFax_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to インターネットFAX.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_Controls_FFaxOptionSetting_grpSendModeSelect_rdoSipFax_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_Controls_FFaxOptionSetting_grpSendModeSelec"& _ 
                        "t_rdoSipFax_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to インターネットFAXに設定する場合にチェックを入れて下さい。.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_Controls_FFaxOptionSetting_grpSendModeSelect_rdoSipFax_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_Controls_FFaxOptionSetting_grpSendModeSelec"& _ 
                        "t_rdoSipFax_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to FAX機能オプションを設定します。.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_Controls_FFaxOptionSetting_lblDescription() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_Controls_FFaxOptionSetting_lblDescription", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to キャンセル.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_Controls_FFaxOptionSetting_pnlButtons_No_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_Controls_FFaxOptionSetting_pnlButtons_No_bt"& _ 
                        "nCancel", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to 当画面を解除し、編集を取り消します。.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_Controls_FFaxOptionSetting_pnlButtons_No_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_Controls_FFaxOptionSetting_pnlButtons_No_bt"& _ 
                        "nCancel_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to 設定.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_Controls_FFaxOptionSetting_pnlButtons_No_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_Controls_FFaxOptionSetting_pnlButtons_No_bt"& _ 
                        "nOK", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to 編集内容を確定して、当画面を解除します。.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_Controls_FFaxOptionSetting_pnlButtons_No_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_Controls_FFaxOptionSetting_pnlButtons_No_bt"& _ 
                        "nOK_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to ヘルプ.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_Controls_FFaxOptionSetting_pnlButtons_No_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_Controls_FFaxOptionSetting_pnlButtons_No_ln"& _ 
                        "kHelp", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to ヘルプを表示します。.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_Controls_FFaxOptionSetting_pnlButtons_No_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_Controls_FFaxOptionSetting_pnlButtons_No_ln"& _ 
                        "kHelp_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to ファイル読込設定.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_Controls_FFileImportOptionSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_Controls_FFileImportOptionSetting", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to 読込項目.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_Controls_FFileImportOptionSetting_grpDeviceTypeSelect() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_Controls_FFileImportOptionSetting_grpDevice"& _ 
                        "TypeSelect", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to IPアドレス.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_Controls_FFileImportOptionSetting_grpDeviceTypeSelect_IPADDR() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_GsMiOpPh10Plugin_GUI_Main_Controls_FFileImportOptionSetting_grpDevice"& _ 
                        "TypeSelect_IPADDR", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
