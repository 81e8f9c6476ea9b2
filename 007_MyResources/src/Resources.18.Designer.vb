Option Strict On
Option Explicit On


Namespace My.Resources

    '''<summary>
    '''  ローカライズされた文字列などを検索するための、厳密に型指定されたリソース クラスです。
    '''</summary>
    Partial Friend Module Resources

        '''<summary>
        '''  ローカライズされたような Windows フォーム デザイナーでサポートされているあるリソースを検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_grpLoadSetting_pnlAuthenticationSetting_No_lblAuthLastAccessDate_No_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_grpLoadSetting_pnlAuthe" & _
                        "nticationSetting_No_lblAuthLastAccessDate_No_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされたような Windows フォーム デザイナーでサポートされているあるリソースを検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_grpLoadSetting_pnlAuthenticationSetting_No_rdoAuthenticationLoadFromDevice_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_grpLoadSetting_pnlAuthe" & _
                        "nticationSetting_No_rdoAuthenticationLoadFromDevice_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされたような Windows フォーム デザイナーでサポートされているあるリソースを検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_grpLoadSetting_pnlAuthenticationSetting_No_rdoAuthenticationLoadFromDevice_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_grpLoadSetting_pnlAuthe" & _
                        "nticationSetting_No_rdoAuthenticationLoadFromDevice_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされたような Windows フォーム デザイナーでサポートされているあるリソースを検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_grpLoadSetting_pnlAuthenticationSetting_No_rdoAuthenticationLoadFromFile_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_grpLoadSetting_pnlAuthe" & _
                        "nticationSetting_No_rdoAuthenticationLoadFromFile_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされたような Windows フォーム デザイナーでサポートされているあるリソースを検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_grpLoadSetting_pnlAuthenticationSetting_No_rdoAuthenticationLoadFromFile_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_grpLoadSetting_pnlAuthe" & _
                        "nticationSetting_No_rdoAuthenticationLoadFromFile_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされたような Windows フォーム デザイナーでサポートされているあるリソースを検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_lblGroup() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_lblGroup", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされたような Windows フォーム デザイナーでサポートされているあるリソースを検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_lblGroup_No() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_lblGroup_No", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされたような Windows フォーム デザイナーでサポートされているあるリソースを検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_lblGroup_No_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_lblGroup_No_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされたような Windows フォーム デザイナーでサポートされているあるリソースを検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_lblGroup_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_lblGroup_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされたような Windows フォーム デザイナーでサポートされているあるリソースを検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_lblMfpAddress() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_lblMfpAddress", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされたような Windows フォーム デザイナーでサポートされているあるリソースを検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_lblMfpAddress_No() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_lblMfpAddress_No", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされたような Windows フォーム デザイナーでサポートされているあるリソースを検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_lblMfpAddress_No_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_lblMfpAddress_No_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされたような Windows フォーム デザイナーでサポートされているあるリソースを検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_lblMfpAddress_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_lblMfpAddress_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされたような Windows フォーム デザイナーでサポートされているあるリソースを検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_lblRegistName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_lblRegistName", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされたような Windows フォーム デザイナーでサポートされているあるリソースを検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_lblRegistname_No() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_lblRegistname_No", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされたような Windows フォーム デザイナーでサポートされているあるリソースを検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_lblRegistname_No_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_lblRegistname_No_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされたような Windows フォーム デザイナーでサポートされているあるリソースを検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_lblRegistName_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_lblRegistName_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされたような Windows フォーム デザイナーでサポートされているあるリソースを検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_lnkHelp", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされたような Windows フォーム デザイナーでサポートされているあるリソースを検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLoadSetting_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされたような Windows フォーム デザイナーでサポートされているあるリソースを検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSetting", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされたような Windows フォーム デザイナーでサポートされているあるリソースを検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSetting_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSetting_btnOK", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされたような Windows フォーム デザイナーでサポートされているあるリソースを検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSetting_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSetting_btnOK_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされたような Windows フォーム デザイナーでサポートされているあるリソースを検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSetting_rdoSelectIPAddr_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSetting_rdoSelectIPAddr_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされたような Windows フォーム デザイナーでサポートされているあるリソースを検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSetting_rdoSelectIPAddr_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSetting_rdoSelectIPAddr_Acs" & _
                        "_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされたような Windows フォーム デザイナーでサポートされているあるリソースを検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSetting_rdoSelectNothing_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSetting_rdoSelectNothing_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされたような Windows フォーム デザイナーでサポートされているあるリソースを検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSetting_rdoSelectNothing_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSetting_rdoSelectNothing_Acs" & _
                        "_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされたような Windows フォーム デザイナーでサポートされているあるリソースを検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSetting_rdoSelectSIPFax_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSetting_rdoSelectSIPFax_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされたような Windows フォーム デザイナーでサポートされているあるリソースを検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSetting_rdoSelectSIPFax_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSetting_rdoSelectSIPFax_Acs_" & _
                        "ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされたような Windows フォーム デザイナーでサポートされているあるリソースを検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSettingHidIClass() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSettingHidIClass", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされたような Windows フォーム デザイナーでサポートされているあるリソースを検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSettingHidIClass_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSettingHidIClass_btnOK", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされたような Windows フォーム デザイナーでサポートされているあるリソースを検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSettingHidIClass_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSettingHidIClass_btnOK_ToolTi" & _
                        "p", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされたような Windows フォーム デザイナーでサポートされているあるリソースを検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSettingHidIClass_lblIdLength() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSettingHidIClass_lblIdLength", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされたような Windows フォーム デザイナーでサポートされているあるリソースを検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSettingHidIClass_lblPidLength_Asc() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSettingHidIClass_lblPidLengt" & _
                        "h_Asc", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされたような Windows フォーム デザイナーでサポートされているあるリソースを検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSettingLegicPID() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSettingLegicPID", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされたような Windows フォーム デザイナーでサポートされているあるリソースを検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSettingLegicPID_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSettingLegicPID_btnOK", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされたような Windows フォーム デザイナーでサポートされているあるリソースを検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSettingLegicPID_lblIdStamp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSettingLegicPID_lblIdStamp", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされたような Windows フォーム デザイナーでサポートされているあるリソースを検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSettingLegicPID_lblPidLength() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSettingLegicPID_lblPidLength", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされたような Windows フォーム デザイナーでサポートされているあるリソースを検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSettingLegicPID_lblPidLength_Asc() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSettingLegicPID_lblPidLength" & _
                        "_Asc", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされたような Windows フォーム デザイナーでサポートされているあるリソースを検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSettingMifarePID() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSettingMifarePID", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされたような Windows フォーム デザイナーでサポートされているあるリソースを検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSettingMifarePID_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSettingMifarePID_btnOK", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされたような Windows フォーム デザイナーでサポートされているあるリソースを検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSettingMifarePID_lblBlockNo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSettingMifarePID_lblBlockNo", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされたような Windows フォーム デザイナーでサポートされているあるリソースを検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSettingMifarePID_lblBlockNo_Asc() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSettingMifarePID_lblBlockNo_" & _
                        "Asc", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされたような Windows フォーム デザイナーでサポートされているあるリソースを検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSettingMifarePID_lblKeyNo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSettingMifarePID_lblKeyNo", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされたような Windows フォーム デザイナーでサポートされているあるリソースを検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSettingMifarePID_lblMifareKeyA() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSettingMifarePID_lblMifareKey" & _
                        "A", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされたような Windows フォーム デザイナーでサポートされているあるリソースを検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSettingMifarePID_lblMifareKeyB() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSettingMifarePID_lblMifareKey" & _
                        "B", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされたような Windows フォーム デザイナーでサポートされているあるリソースを検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSettingMifarePID_rdoKeyA() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSettingMifarePID_rdoKeyA", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされたような Windows フォーム デザイナーでサポートされているあるリソースを検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSettingMifarePID_rdoKeyB() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSettingMifarePID_rdoKeyB", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされたような Windows フォーム デザイナーでサポートされているあるリソースを検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSettingMs2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSettingMs2", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされたような Windows フォーム デザイナーでサポートされているあるリソースを検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSettingMs2_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSettingMs2_btnOK", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされたような Windows フォーム デザイナーでサポートされているあるリソースを検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSettingMs2_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSettingMs2_btnOK_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされたような Windows フォーム デザイナーでサポートされているあるリソースを検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSettingMs2_grpAddress() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSettingMs2_grpAddress", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされたような Windows フォーム デザイナーでサポートされているあるリソースを検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSettingMs2_grpAddress_lblUseSip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSettingMs2_grpAddress_lblUseS" & _
                        "ip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされたような Windows フォーム デザイナーでサポートされているあるリソースを検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSettingMs2_grpAddress_rdoSelectIPAddr_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSettingMs2_grpAddress_rdoSele" & _
                        "ctIPAddr_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされたような Windows フォーム デザイナーでサポートされているあるリソースを検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSettingMs2_grpAddress_rdoSelectIPAddr_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSettingMs2_grpAddress_rdoSele" & _
                        "ctIPAddr_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされたような Windows フォーム デザイナーでサポートされているあるリソースを検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSettingMs2_grpAddress_rdoSelectNothing_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSettingMs2_grpAddress_rdoSele" & _
                        "ctNothing_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされたような Windows フォーム デザイナーでサポートされているあるリソースを検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSettingMs2_grpAddress_rdoSelectNothing_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSettingMs2_grpAddress_rdoSele" & _
                        "ctNothing_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされたような Windows フォーム デザイナーでサポートされているあるリソースを検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSettingMs2_grpAddress_rdoSelectSIPFax_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSettingMs2_grpAddress_rdoSele" & _
                        "ctSIPFax_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされたような Windows フォーム デザイナーでサポートされているあるリソースを検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSettingMs2_grpAddress_rdoSelectSIPFax_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSettingMs2_grpAddress_rdoSele" & _
                        "ctSIPFax_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされたような Windows フォーム デザイナーでサポートされているあるリソースを検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSettingMs2_grpAuth() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSettingMs2_grpAuth", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされたような Windows フォーム デザイナーでサポートされているあるリソースを検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSettingMs2_grpAuth_lblDeviceAuthMethod_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSettingMs2_grpAuth_lblDeviceA" & _
                        "uthMethod_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされたような Windows フォーム デザイナーでサポートされているあるリソースを検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSettingMs2_grpAuth_lblSecurityLevel_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FLocalFileSettingMs2_grpAuth_lblSecurit" & _
                        "yLevel_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされたような Windows フォーム デザイナーでサポートされているあるリソースを検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FWriteConfirm() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FWriteConfirm", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされたような Windows フォーム デザイナーでサポートされているあるリソースを検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FWriteConfirm_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FWriteConfirm_btnCancel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされたような Windows フォーム デザイナーでサポートされているあるリソースを検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FWriteConfirm_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FWriteConfirm_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされたような Windows フォーム デザイナーでサポートされているあるリソースを検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FWriteConfirm_btnWrite() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FWriteConfirm_btnWrite", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされたような Windows フォーム デザイナーでサポートされているあるリソースを検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FWriteConfirm_btnWrite_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FWriteConfirm_btnWrite_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされたような Windows フォーム デザイナーでサポートされているあるリソースを検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FWriteConfirm_lblGroup() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FWriteConfirm_lblGroup", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされたような Windows フォーム デザイナーでサポートされているあるリソースを検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FWriteConfirm_lblGroup_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FWriteConfirm_lblGroup_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされたような Windows フォーム デザイナーでサポートされているあるリソースを検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FWriteConfirm_lblGroupLabel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FWriteConfirm_lblGroupLabel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされたような Windows フォーム デザイナーでサポートされているあるリソースを検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FWriteConfirm_lblGroupLabel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FWriteConfirm_lblGroupLabel_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされたような Windows フォーム デザイナーでサポートされているあるリソースを検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FWriteConfirm_lblMfpAddress() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FWriteConfirm_lblMfpAddress", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされたような Windows フォーム デザイナーでサポートされているあるリソースを検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FWriteConfirm_lblMfpAddress_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FWriteConfirm_lblMfpAddress_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされたような Windows フォーム デザイナーでサポートされているあるリソースを検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FWriteConfirm_lblMfpAddressLabel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FWriteConfirm_lblMfpAddressLabel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされたような Windows フォーム デザイナーでサポートされているあるリソースを検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FWriteConfirm_lblMfpAddressLabel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FWriteConfirm_lblMfpAddressLabel_ToolTi" & _
                        "p", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされたような Windows フォーム デザイナーでサポートされているあるリソースを検索します。
        ''' </summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FWriteConfirm_lblRegistname() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_Main_FWriteConfirm_lblRegistname", resourceCulture)
            End Get
        End Property

    End Module
End Namespace
