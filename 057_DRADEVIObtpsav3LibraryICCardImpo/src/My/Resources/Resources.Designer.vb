Option Strict On
Option Explicit On


Namespace My.Resources
    
    '''<summary>
    '''  ローカライズされた文字列などを検索するための、厳密に型指定されたリソース クラスです。
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  このクラスで使用されているキャッシュされた ResourceManager インスタンスを返します。
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("DRADEVIO.bt.psa.v3.Library.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  すべてについて、現在のスレッドの CurrentUICulture プロパティをオーバーライドします
        '''  現在のスレッドの CurrentUICulture プロパティをオーバーライドします。
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  btnBack_Accessible.Name と一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_btnBack_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_btnBack_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  btnBack_Accessible.ToolTip と一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_btnBack_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_btnBack_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  btnCancel と一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_btnCancel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  btnCancel.ToolTip と一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  btnNext_Accessible.Name と一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_btnNext_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_btnNext_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  btnNext_Accessible.ToolTip と一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_btnNext_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_btnNext_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  btnRead_Accessible.Name と一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_btnRead_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_btnRead_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  btnRead_Accessible.ToolTip と一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_btnRead_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_btnRead_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  btnReSet_Accessible.Name と一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_ColumnSettingPanel_btnReSet_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_ColumnSettingPanel_btnRe" & _
                        "Set_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  btnReSet_Accessible.ToolTip と一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_ColumnSettingPanel_btnReSet_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_ColumnSettingPanel_btnRe" & _
                        "Set_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  btnSet_Accessible.Name と一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_ColumnSettingPanel_btnSet_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_ColumnSettingPanel_btnSe" & _
                        "t_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  btnSet_Accessible.ToolTip と一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_ColumnSettingPanel_btnSet_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_ColumnSettingPanel_btnSe" & _
                        "t_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  lblColumns_Accessible.Name と一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_ColumnSettingPanel_lblColumns_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_ColumnSettingPanel_lblCo" & _
                        "lumns_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  lblItems_Accessible.Name と一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_ColumnSettingPanel_lblItems_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_ColumnSettingPanel_lblIt" & _
                        "ems_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  lblTitle と一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_ColumnSettingPanel_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_ColumnSettingPanel_lblTi" & _
                        "tle", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  lnkHelp と一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_lnkHelp", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  chkComma_Accessible.Name と一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_ParseSettingPanel_chkComma_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_ParseSettingPanel_chkCom" & _
                        "ma_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  chkComma_Accessible.ToolTip と一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_ParseSettingPanel_chkComma_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_ParseSettingPanel_chkCom" & _
                        "ma_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  chkHeaderStartRow_Accessible.Name と一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_ParseSettingPanel_chkHeaderStartRow_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_ParseSettingPanel_chkHea" & _
                        "derStartRow_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  chkHeaderStartRow_Accessible.ToolTip と一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_ParseSettingPanel_chkHeaderStartRow_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_ParseSettingPanel_chkHea" & _
                        "derStartRow_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  chkOther_Accessible.Name と一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_ParseSettingPanel_chkOther_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_ParseSettingPanel_chkOth" & _
                        "er_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  chkOther_Accessible.ToolTip と一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_ParseSettingPanel_chkOther_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_ParseSettingPanel_chkOth" & _
                        "er_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  chkSemicolon_Accessible.Name と一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_ParseSettingPanel_chkSemicolon_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_ParseSettingPanel_chkSem" & _
                        "icolon_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  chkSemicolon_Accessible.ToolTip と一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_ParseSettingPanel_chkSemicolon_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_ParseSettingPanel_chkSem" & _
                        "icolon_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  chkSpace_Accessible.Name と一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_ParseSettingPanel_chkSpace_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_ParseSettingPanel_chkSpa" & _
                        "ce_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  chkSpace_Accessible.ToolTip と一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_ParseSettingPanel_chkSpace_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_ParseSettingPanel_chkSpa" & _
                        "ce_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  chkTab_Accessible.Name と一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_ParseSettingPanel_chkTab_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_ParseSettingPanel_chkTab_" & _
                        "Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  chkTab_Accessible.ToolTip と一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_ParseSettingPanel_chkTab_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_ParseSettingPanel_chkTab_" & _
                        "Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  cmbQuotationMark_Accessible.ToolTip と一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_ParseSettingPanel_cmbQuotationMark_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_ParseSettingPanel_cmbQuot" & _
                        "ationMark_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  grpDelimiterSetting の類似のローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_ParseSettingPanel_grpDelimiterSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_ParseSettingPanel_grpDeli" & _
                        "miterSetting", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  grpHeaderStartRow と一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_ParseSettingPanel_grpHeaderStartRow() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_ParseSettingPanel_grpHead" & _
                        "erStartRow", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  grpQuotationMark_Accessible.Name と一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_ParseSettingPanel_grpQuotationMark_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_ParseSettingPanel_grpQuot" & _
                        "ationMark_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  lblHeaderStartRow と一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_ParseSettingPanel_lblHeaderStartRow() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_ParseSettingPanel_lblHead" & _
                        "erStartRow", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  lblOther と一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_ParseSettingPanel_lblOther() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_ParseSettingPanel_lblOthe" & _
                        "r", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  txtDelimiter_Accessible.ToolTip と一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_ParseSettingPanel_txtDelimiter_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_ParseSettingPanel_txtDeli" & _
                        "miter_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  updHeaderStartRow_Accessible.Name と一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_ParseSettingPanel_updHeaderStartRow() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_ParseSettingPanel_updHead" & _
                        "erStartRow", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  updHeaderStartRow_Accessible.ToolTip と一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_ParseSettingPanel_updHeaderStartRow_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_ParseSettingPanel_updHead" & _
                        "erStartRow_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  btnSelect_Accessible.Name と一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_SelectRecordPanel_btnSelect_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_SelectRecordPanel_btnSel" & _
                        "ect_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  btnSelect_Accessible.ToolTip と一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_SelectRecordPanel_btnSelect_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_SelectRecordPanel_btnSel" & _
                        "ect_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  btnUnSelect_Accessible.Name と一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_SelectRecordPanel_btnUnSelect_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_SelectRecordPanel_btnUnSe" & _
                        "lect_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  btnUnSelect_Accessible.ToolTip と一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_SelectRecordPanel_btnUnSelect_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_SelectRecordPanel_btnUnSe" & _
                        "lect_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  lblData_Accessible.Name と一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_SelectRecordPanel_lblData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_SelectRecordPanel_lblDat" & _
                        "a_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  lblListCount と一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_SelectRecordPanel_lblListCount() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_SelectRecordPanel_lblLis" & _
                        "tCount", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  lblSelectCount と一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_SelectRecordPanel_lblSelectCount() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_SelectRecordPanel_lblSele" & _
                        "ctCount", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  lblTitle と一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_SelectRecordPanel_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_ICCardImportLib_GUI_FWizardMain_SelectRecordPanel_lblTitl" & _
                        "e", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ウィザードの処理をキャンセルしてもよろしいですか？ と一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_ICCardImportLib_Message_CancelWizard() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_ICCardImportLib_Message_CancelWizard", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  選択データの中に指定されたコードの重複があります。{0} と一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_ICCardImportLib_Message_Duplicated() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_ICCardImportLib_Message_Duplicated", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  エラーが発生しました。システム管理者にお問い合わせください。 と一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_ICCardImportLib_Message_Error() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_ICCardImportLib_Message_Error", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  データの読み込みに失敗しました。 と一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_ICCardImportLib_Message_FailedDataLoad() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_ICCardImportLib_Message_FailedDataLoad", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ファイルを使用している可能性があります。すべてのプログラムを閉じてから行ってください。 と一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_ICCardImportLib_Message_FailedFileUsing() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_ICCardImportLib_Message_FailedFileUsing", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  「{0}」が選択されていません。([リスト1]シートより) と一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_ICCardImportLib_Message_ImportItem1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_ICCardImportLib_Message_ImportItem1", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  「{0}」と「{1}」が選択されていません。([リスト1]シートより) と一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_ICCardImportLib_Message_ImportItem2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_ICCardImportLib_Message_ImportItem2", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  スプレッドシートの最終行以下にデータがないことを確認してください。 と一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_ICCardImportLib_Message_LastRow() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_ICCardImportLib_Message_LastRow", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  １行目は項目の入力をしてください。 と一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_ICCardImportLib_Message_ListTitle1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_ICCardImportLib_Message_ListTitle1", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  1行目の設定が正しくありません。 と一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_ICCardImportLib_Message_ListTitle11() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_ICCardImportLib_Message_ListTitle11", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  [リスト1]シートの1行目の設定が正しくない場合、データを正しくインポートできません。 と一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_ICCardImportLib_Message_ListTitle12() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_ICCardImportLib_Message_ListTitle12", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  データの開始行を確認し、再度選択してください。 と一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_ICCardImportLib_Message_ListTitle2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_ICCardImportLib_Message_ListTitle2", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  [リスト1]シートの開始行が間違っていないか確認し、再度選択してください。 と一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_ICCardImportLib_Message_ListTitle21() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_ICCardImportLib_Message_ListTitle21", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  項目内に分割用の文字が入力されていませんでしたか？ と一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_ICCardImportLib_Message_ListTitle31() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_ICCardImportLib_Message_ListTitle31", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  [リスト1]シートを確認してください。 と一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_ICCardImportLib_Message_ListTitle32() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_ICCardImportLib_Message_ListTitle32", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  データの開始行、およびを確認し、再度選択してください。 と一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_ICCardImportLib_Message_ListTitle41() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_ICCardImportLib_Message_ListTitle41", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  [リスト1]シートの開始行、選択している項目が間違っていないか確認し、再度選択してください。 と一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_ICCardImportLib_Message_ListTitle42() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_ICCardImportLib_Message_ListTitle42", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  項目内に分割用の文字が入力されていませんでしたか？（ダブルクォーテーションで囲われた文字は分割されません）&quot; &amp; vbCrLf &amp;&quot;[リスト1]シートを確認してください。 と一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_ICCardImportLib_Message_ListTitle43() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_ICCardImportLib_Message_ListTitle43", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  &quot;{0}&quot; は選択されていません。 と一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_ICCardImportLib_Message_NoQuote() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_ICCardImportLib_Message_NoQuote", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ユーザID「{0}」のユーザ名称が存在しません。 と一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_ICCardImportLib_Message_NotExistUserName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_ICCardImportLib_Message_NotExistUserName", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  すべてのファイル(*.*) と一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_ICCardImportLib_Message_OpenFileFilter_ALL() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_ICCardImportLib_Message_OpenFileFilter_ALL", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  カンマ区切ファイル(*.csv) と一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_ICCardImportLib_Message_OpenFileFilter_CSV() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_ICCardImportLib_Message_OpenFileFilter_CSV", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  タブ区切ファイル(*.txt) と一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_ICCardImportLib_Message_OpenFileFilter_TAB() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_ICCardImportLib_Message_OpenFileFilter_TAB", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  既に登録されています。 と一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_ICCardImportLib_Message_Registered() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_ICCardImportLib_Message_Registered", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  行を選択してください。 と一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_ICCardImportLib_Message_SelectMark() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_ICCardImportLib_Message_SelectMark", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  データインポート ウィザード と一致するローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v3_Library_ICCardImportLib_Message_WizardTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v3_Library_ICCardImportLib_Message_WizardTitle", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
