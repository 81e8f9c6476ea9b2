Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("DRADEVIO.bt.psa.v4.Library.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_btnBack_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_btnBack_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_btnBack_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_btnBack_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_btnCancel", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_btnNext_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_btnNext_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_btnNext_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_btnNext_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_btnRead_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_btnRead_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_btnRead_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_btnRead_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_ColumnSettingPanel_btnReSet_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_ColumnSettingPanel_btnReS" & _ 
                        "et_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_ColumnSettingPanel_btnReSet_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_ColumnSettingPanel_btnReS" & _ 
                        "et_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_ColumnSettingPanel_btnSet_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_ColumnSettingPanel_btnSet" & _ 
                        "_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_ColumnSettingPanel_btnSet_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_ColumnSettingPanel_btnSet" & _ 
                        "_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_ColumnSettingPanel_lblColumns_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_ColumnSettingPanel_lblCol" & _ 
                        "umns_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_ColumnSettingPanel_lblItems_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_ColumnSettingPanel_lblItem" & _ 
                        "s_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_ColumnSettingPanel_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_ColumnSettingPanel_lblTitl" & _ 
                        "e", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_lnkHelp", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_ParseSettingPanel_chkComma_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_ParseSettingPanel_chkComma" & _ 
                        "_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_ParseSettingPanel_chkComma_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_ParseSettingPanel_chkComma" & _ 
                        "_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_ParseSettingPanel_chkHeaderStartRow_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_ParseSettingPanel_chkHeader" & _ 
                        "StartRow_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_ParseSettingPanel_chkHeaderStartRow_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_ParseSettingPanel_chkHeader" & _ 
                        "StartRow_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_ParseSettingPanel_chkOther_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_ParseSettingPanel_chkOther_" & _ 
                        "Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_ParseSettingPanel_chkOther_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_ParseSettingPanel_chkOther_" & _ 
                        "Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_ParseSettingPanel_chkSemicolon_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_ParseSettingPanel_chkSemico" & _ 
                        "lon_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_ParseSettingPanel_chkSemicolon_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_ParseSettingPanel_chkSemico" & _ 
                        "lon_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_ParseSettingPanel_chkSpace_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_ParseSettingPanel_chkSpace_" & _ 
                        "Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_ParseSettingPanel_chkSpace_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_ParseSettingPanel_chkSpace_" & _ 
                        "Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_ParseSettingPanel_chkTab_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_ParseSettingPanel_chkTab_Ac" & _ 
                        "s", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_ParseSettingPanel_chkTab_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_ParseSettingPanel_chkTab_Ac" & _ 
                        "s_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_ParseSettingPanel_cmbQuotationMark_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_ParseSettingPanel_cmbQuotat" & _ 
                        "ionMark_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_ParseSettingPanel_grpDelimiterSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_ParseSettingPanel_grpDelimi" & _ 
                        "terSetting", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_ParseSettingPanel_grpHeaderStartRow() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_ParseSettingPanel_grpHeader" & _ 
                        "StartRow", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_ParseSettingPanel_grpQuotationMark_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_ParseSettingPanel_grpQuotat" & _ 
                        "ionMark_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_ParseSettingPanel_lblHeaderStartRow() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_ParseSettingPanel_lblHeader" & _ 
                        "StartRow", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_ParseSettingPanel_lblOther() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_ParseSettingPanel_lblOther", _ 
                        resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_ParseSettingPanel_txtDelimiter_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_ParseSettingPanel_txtDelimi" & _ 
                        "ter_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_ParseSettingPanel_updHeaderStartRow() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_ParseSettingPanel_updHeader" & _ 
                        "StartRow", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_ParseSettingPanel_updHeaderStartRow_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_ParseSettingPanel_updHeader" & _ 
                        "StartRow_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_SelectRecordPanel_btnSelect_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_SelectRecordPanel_btnSelect" & _ 
                        "_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_SelectRecordPanel_btnSelect_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_SelectRecordPanel_btnSelect" & _ 
                        "_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_SelectRecordPanel_btnUnSelect_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_SelectRecordPanel_btnUnSele" & _ 
                        "ct_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_SelectRecordPanel_btnUnSelect_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_SelectRecordPanel_btnUnSele" & _ 
                        "ct_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_SelectRecordPanel_lblData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_SelectRecordPanel_lblData_Ac" & _ 
                        "s", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_SelectRecordPanel_lblListCount() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_SelectRecordPanel_lblListC" & _ 
                        "ount", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_SelectRecordPanel_lblSelectCount() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_SelectRecordPanel_lblSelect" & _ 
                        "Count", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_SelectRecordPanel_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_H10301Import_GUI_FWizardMain_SelectRecordPanel_lblTitle", _ 
                        resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_H10301Import_Message_CancelWizard() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_H10301Import_Message_CancelWizard", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_H10301Import_Message_Duplicated() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_H10301Import_Message_Duplicated", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_H10301Import_Message_Error() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_H10301Import_Message_Error", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_H10301Import_Message_ImportItem1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_H10301Import_Message_ImportItem1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_H10301Import_Message_ImportItem2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_H10301Import_Message_ImportItem2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_H10301Import_Message_ImportItem3() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_H10301Import_Message_ImportItem3", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_H10301Import_Message_LastRow() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_H10301Import_Message_LastRow", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_H10301Import_Message_ListTitle1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_H10301Import_Message_ListTitle1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_H10301Import_Message_ListTitle11() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_H10301Import_Message_ListTitle11", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_H10301Import_Message_ListTitle12() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_H10301Import_Message_ListTitle12", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_H10301Import_Message_ListTitle2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_H10301Import_Message_ListTitle2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_H10301Import_Message_ListTitle21() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_H10301Import_Message_ListTitle21", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_H10301Import_Message_ListTitle31() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_H10301Import_Message_ListTitle31", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_H10301Import_Message_ListTitle32() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_H10301Import_Message_ListTitle32", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_H10301Import_Message_ListTitle41() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_H10301Import_Message_ListTitle41", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_H10301Import_Message_ListTitle42() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_H10301Import_Message_ListTitle42", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_H10301Import_Message_ListTitle43() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_H10301Import_Message_ListTitle43", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_H10301Import_Message_NoQuote() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_H10301Import_Message_NoQuote", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_H10301Import_Message_NotExistUserName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_H10301Import_Message_NotExistUserName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_H10301Import_Message_OpenFileFilter_ALL() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_H10301Import_Message_OpenFileFilter_ALL", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_H10301Import_Message_OpenFileFilter_CSV() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_H10301Import_Message_OpenFileFilter_CSV", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_H10301Import_Message_OpenFileFilter_TAB() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_H10301Import_Message_OpenFileFilter_TAB", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_H10301Import_Message_Registered() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_H10301Import_Message_Registered", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_H10301Import_Message_SelectMark() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_H10301Import_Message_SelectMark", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_H10301Import_Message_WizardTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_H10301Import_Message_WizardTitle", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_H10301Import_Message_WizardTitleH10302() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_H10301Import_Message_WizardTitleH10302", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Library_H10301Import_Message_WizardTitleH10304() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Library_H10301Import_Message_WizardTitleH10304", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
