Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    Friend Module Resources
        
        
        '''<summary>
        '''  {0} に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpGroupSetting_MenuItem_3() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpG"& _ 
                        "roupSetting_MenuItem_3", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  {0}に失敗しました。 に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpGroupSetting_MenuItem_4() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpG"& _ 
                        "roupSetting_MenuItem_4", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  クリップボードのデータが壊れています。 に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpGroupSetting_MenuItem_5() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpG"& _ 
                        "roupSetting_MenuItem_5", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  DestManagerに接続できませんでした。 に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpGroupSetting_MenuItem_6() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpG"& _ 
                        "roupSetting_MenuItem_6", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Copy(&amp;O) に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpGroupSetting_pnlButton_btnCopy_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpG"& _ 
                        "roupSetting_pnlButton_btnCopy_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  選択されたグループをクリップボードにコピーします。(ALT + o) に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpGroupSetting_pnlButton_btnCopy_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpG"& _ 
                        "roupSetting_pnlButton_btnCopy_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Delete(&amp;D) に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpGroupSetting_pnlButton_btnDelete_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpG"& _ 
                        "roupSetting_pnlButton_btnDelete_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  選択したグループを削除します。(ALT + D) に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpGroupSetting_pnlButton_btnDelete_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpG"& _ 
                        "roupSetting_pnlButton_btnDelete_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Edit(&amp;D) に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpGroupSetting_pnlButton_btnEdit_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpG"& _ 
                        "roupSetting_pnlButton_btnEdit_AcsD", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  選択したグループを編集します。(ALT + D) に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpGroupSetting_pnlButton_btnEdit_AcsD_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpG"& _ 
                        "roupSetting_pnlButton_btnEdit_AcsD_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Find(&amp;F) に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpGroupSetting_pnlButton_btnFind_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpG"& _ 
                        "roupSetting_pnlButton_btnFind_AcsD", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索する項目の絞込みをします。(ALT + F) に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpGroupSetting_pnlButton_btnFind_AcsD_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpG"& _ 
                        "roupSetting_pnlButton_btnFind_AcsD_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Paste(&amp;P) に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpGroupSetting_pnlButton_btnPaste_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpG"& _ 
                        "roupSetting_pnlButton_btnPaste_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  コピーしたグループを貼り付けます。(ALT + P) に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpGroupSetting_pnlButton_btnPaste_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpG"& _ 
                        "roupSetting_pnlButton_btnPaste_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  グループ に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpGroupSetting_pnlTitle_Label3() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpG"& _ 
                        "roupSetting_pnlTitle_Label3", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  このファイルのアドレス帳でセットされている機器のグループ一覧です。 に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpGroupSetting_pnlTitle_Label3_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpG"& _ 
                        "roupSetting_pnlTitle_Label3_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  アドレス帳でセットされているグループ一覧数 に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpGroupSetting_pnlTitle_lblGroupItemCount() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpG"& _ 
                        "roupSetting_pnlTitle_lblGroupItemCount", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  このファイルのアドレス帳でセットされている機器のグループ一覧数です。 に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpGroupSetting_pnlTitle_lblGroupItemCount_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpG"& _ 
                        "roupSetting_pnlTitle_lblGroupItemCount_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Copy(&amp;O) に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpPageNameSetting_MenuItem_0() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpP"& _ 
                        "ageNameSetting_MenuItem_0", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  PastePrefix(&amp;P) に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpPageNameSetting_MenuItem_1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpP"& _ 
                        "ageNameSetting_MenuItem_1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  PasteSuffix(&amp;S) に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpPageNameSetting_MenuItem_2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpP"& _ 
                        "ageNameSetting_MenuItem_2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Delete(&amp;D) に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpPageNameSetting_pnlButton_btnDelete_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpP"& _ 
                        "ageNameSetting_pnlButton_btnDelete_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  選択した接頭語/接尾語を削除します。(ALT + D) に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpPageNameSetting_pnlButton_btnDelete_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpP"& _ 
                        "ageNameSetting_pnlButton_btnDelete_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Edit(&amp;D) に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpPageNameSetting_pnlButton_btnEdit_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpP"& _ 
                        "ageNameSetting_pnlButton_btnEdit_AcsD", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  選択したページ名を編集します。(ALT + D) に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpPageNameSetting_pnlButton_btnEdit_AcsD_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpP"& _ 
                        "ageNameSetting_pnlButton_btnEdit_AcsD_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ≪新しいページを追加します≫ に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpPageNameSetting_pnlTitle_lblText() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpP"& _ 
                        "ageNameSetting_pnlTitle_lblText", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Copy(&amp;O) に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpPrefixSuffixSetting_MenuItem_0() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpP"& _ 
                        "refixSuffixSetting_MenuItem_0", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  PasteDestination(&amp;P) に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpPrefixSuffixSetting_MenuItem_1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpP"& _ 
                        "refixSuffixSetting_MenuItem_1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  + 記号 に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpPrefixSuffixSetting_MenuItem_2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpP"& _ 
                        "refixSuffixSetting_MenuItem_2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  一括設定(&amp;A) に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpPrefixSuffixSetting_pnlMiddle_chkApply_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpP"& _ 
                        "refixSuffixSetting_pnlMiddle_chkApply_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  すべての送信先を一括設定します。(ALT + A) に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpPrefixSuffixSetting_pnlMiddle_chkApply_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpP"& _ 
                        "refixSuffixSetting_pnlMiddle_chkApply_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Delete(&amp;D) に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpPrefixSuffixSetting_pnlRight_btnDelete_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpP"& _ 
                        "refixSuffixSetting_pnlRight_btnDelete_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  選択した行を削除します。(ALT + D) に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpPrefixSuffixSetting_pnlRight_btnDelete_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpP"& _ 
                        "refixSuffixSetting_pnlRight_btnDelete_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Edit(&amp;D) に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpPrefixSuffixSetting_pnlRight_btnEdit_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpP"& _ 
                        "refixSuffixSetting_pnlRight_btnEdit_AcsD", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  選択している行を編集します。(ALT + D) に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpPrefixSuffixSetting_pnlRight_btnEdit_AcsD_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpP"& _ 
                        "refixSuffixSetting_pnlRight_btnEdit_AcsD_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  接頭語/接尾語 に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpPrefixSuffixSetting_pnlTitle_lblPrifixSuffix() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpP"& _ 
                        "refixSuffixSetting_pnlTitle_lblPrifixSuffix", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  名前に設定されている文字列の接頭語/接尾語の一覧です。 に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpPrefixSuffixSetting_pnlTitle_lblPrifixSuffix_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpP"& _ 
                        "refixSuffixSetting_pnlTitle_lblPrifixSuffix_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Copy(&amp;O) に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpProgramKeySetting_MenuItem_0() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpP"& _ 
                        "rogramKeySetting_MenuItem_0", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Paste(&amp;P) に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpProgramKeySetting_MenuItem_1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpP"& _ 
                        "rogramKeySetting_MenuItem_1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  {0} に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpProgramKeySetting_MenuItem_2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpP"& _ 
                        "rogramKeySetting_MenuItem_2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  {0} に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpProgramKeySetting_MenuItem_3() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpP"& _ 
                        "rogramKeySetting_MenuItem_3", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  {0} に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpProgramKeySetting_MenuItem_4() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpP"& _ 
                        "rogramKeySetting_MenuItem_4", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  クリップボードのデータが壊れています。 に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpProgramKeySetting_MenuItem_5() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpP"& _ 
                        "rogramKeySetting_MenuItem_5", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  DestManagerに接続できませんでした。 に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpProgramKeySetting_MenuItem_6() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpP"& _ 
                        "rogramKeySetting_MenuItem_6", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Copy(&amp;O) に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpProgramKeySetting_pnlButton_btnCopy_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpP"& _ 
                        "rogramKeySetting_pnlButton_btnCopy_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  選択された登録キーをクリップボードにコピーします。(ALT + O) に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpProgramKeySetting_pnlButton_btnCopy_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpP"& _ 
                        "rogramKeySetting_pnlButton_btnCopy_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Delete(&amp;D) に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpProgramKeySetting_pnlButton_btnDelete_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpP"& _ 
                        "rogramKeySetting_pnlButton_btnDelete_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  選択した登録キーを削除します。(ALT + D) に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpProgramKeySetting_pnlButton_btnDelete_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpP"& _ 
                        "rogramKeySetting_pnlButton_btnDelete_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Edit(&amp;D) に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpProgramKeySetting_pnlButton_btnEdit_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpP"& _ 
                        "rogramKeySetting_pnlButton_btnEdit_AcsD", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  選択した登録キーを編集します。(ALT + D) に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpProgramKeySetting_pnlButton_btnEdit_AcsD_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpP"& _ 
                        "rogramKeySetting_pnlButton_btnEdit_AcsD_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Find(&amp;F) に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpProgramKeySetting_pnlButton_btnFind_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpP"& _ 
                        "rogramKeySetting_pnlButton_btnFind_AcsD", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  検索する項目の絞込みをします。(ALT + F) に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpProgramKeySetting_pnlButton_btnFind_AcsD_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpP"& _ 
                        "rogramKeySetting_pnlButton_btnFind_AcsD_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Paste(&amp;P) に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpProgramKeySetting_pnlButton_btnPaste_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpP"& _ 
                        "rogramKeySetting_pnlButton_btnPaste_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  コピーした登録キーを貼り付けます。(ALT + P) に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpProgramKeySetting_pnlButton_btnPaste_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpP"& _ 
                        "rogramKeySetting_pnlButton_btnPaste_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  全表示フィルタ：{0} に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpProgramKeySetting_pnlButton_lblFilter() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpP"& _ 
                        "rogramKeySetting_pnlButton_lblFilter", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  フィルタされている名前を表示しています。 に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpProgramKeySetting_pnlButton_lblFilter_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpP"& _ 
                        "rogramKeySetting_pnlButton_lblFilter_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  個別連携一覧数 に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpProgramKeySetting_pnlTitle_lblProgramItemCount() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpP"& _ 
                        "rogramKeySetting_pnlTitle_lblProgramItemCount", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  このファイルのアドレス帳でセットされている機器の個別連携一覧数です。 に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpProgramKeySetting_pnlTitle_lblProgramItemCount_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpP"& _ 
                        "rogramKeySetting_pnlTitle_lblProgramItemCount_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  登録キー に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpProgramKeySetting_pnlTitle_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpP"& _ 
                        "rogramKeySetting_pnlTitle_lblTitle", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  対象機器のアドレス帳でセットされている登録キーを確認できます。 に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpProgramKeySetting_pnlTitle_lblTitle_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpP"& _ 
                        "rogramKeySetting_pnlTitle_lblTitle_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  説明 に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpTextSetting_MenuItem_0() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpT"& _ 
                        "extSetting_MenuItem_0", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  接頭語/接尾語 に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpTextSetting_MenuItem_1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpT"& _ 
                        "extSetting_MenuItem_1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  色 に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpTextSetting_MenuItem_2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpT"& _ 
                        "extSetting_MenuItem_2", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
