Namespace My.Resources
Partial Friend Module Resources

    '''<summary>
    '''  類似したローカライズされた文字列を検索します。
    '''</summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_SubjectContext_FContentEdit_txtMailInfo_lblSupplement_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_SubjectContext_FContentEdit_txtMailIn" & _
                    "fo_lblSupplement_ToolTip", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  類似したローカライズされた文字列を検索します。
    '''</summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_SubjectContext_FSubjectEdit() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_SubjectContext_FSubjectEdit", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  類似したローカライズされた文字列を検索します。
    '''</summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_SubjectContext_FSubjectEdit_lblMailNo() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_SubjectContext_FSubjectEdit_lblMailNo", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  類似したローカライズされた文字列を検索します。
    '''</summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_SubjectContext_FSubjectEdit_lblMailNo_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_SubjectContext_FSubjectEdit_lblMailNo_T" & _
                    "oolTip", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  類似したローカライズされた文字列を検索します。
    '''</summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_SubjectContext_FSubjectEdit_lblNecessary() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_SubjectContext_FSubjectEdit_lblNecessa" & _
                    "ry", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  類似したローカライズされた文字列を検索します。
    '''</summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_SubjectContext_FSubjectEdit_lblNecessary_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_SubjectContext_FSubjectEdit_lblNecessa" & _
                    "ry_ToolTip", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  類似したローカライズされた文字列を検索します。
    '''</summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_SubjectContext_FSubjectEdit_lblNumber() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_SubjectContext_FSubjectEdit_lblNumber", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  類似したローカライズされた文字列を検索します。
    '''</summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_SubjectContext_FSubjectEdit_lblNumber_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_SubjectContext_FSubjectEdit_lblNumber_T" & _
                    "oolTip", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  類似したローカライズされた文字列を検索します。
    '''</summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_SubjectContext_FSubjectEdit_lblTitle_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_SubjectContext_FSubjectEdit_lblTitle_Ac" & _
                    "s", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  類似したローカライズされた文字列を検索します。
    '''</summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_SubjectContext_FSubjectEdit_lblTitle_Acs_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_SubjectContext_FSubjectEdit_lblTitle_Ac" & _
                    "s_ToolTip", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  類似したローカライズされた文字列を検索します。
    '''</summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_SubjectContext_FSubjectEdit_pnlButtons_btnCancel() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_SubjectContext_FSubjectEdit_pnlButtons_b" & _
                    "tnCancel", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  類似したローカライズされた文字列を検索します。
    '''</summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_SubjectContext_FSubjectEdit_pnlButtons_btnCancel_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_SubjectContext_FSubjectEdit_pnlButtons_b" & _
                    "tnCancel_ToolTip", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  類似したローカライズされた文字列を検索します。
    '''</summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_SubjectContext_FSubjectEdit_pnlButtons_btnOK() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_SubjectContext_FSubjectEdit_pnlButtons_b" & _
                    "tnOK", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  類似したローカライズされた文字列を検索します。
    '''</summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_SubjectContext_FSubjectEdit_pnlButtons_btnOK_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_SubjectContext_FSubjectEdit_pnlButtons_b" & _
                    "tnOK_ToolTip", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  類似したローカライズされた文字列を検索します。
    '''</summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_SubjectContext_FSubjectEdit_pnlButtons_lnkHelp() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_SubjectContext_FSubjectEdit_pnlButtons_l" & _
                    "nkHelp", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  類似したローカライズされた文字列を検索します。
    '''</summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_SubjectContext_FSubjectEdit_pnlButtons_lnkHelp_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_SubjectContext_FSubjectEdit_pnlButtons_l" & _
                    "nkHelp_ToolTip", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  類似したローカライズされた文字列を検索します。
    '''</summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_SubjectContext_FSubjectEdit_txtMailInfo_lblSupplement() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_SubjectContext_FSubjectEdit_txtMailInfo_l" & _
                    "blSupplement", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  類似したローカライズされた文字列を検索します。
    '''</summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_SubjectContext_FSubjectEdit_txtMailInfo_lblSupplement_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_SubjectContext_FSubjectEdit_txtMailInfo_l" & _
                    "blSupplement_ToolTip", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  類似したローカライズされた文字列を検索します。
    '''</summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FFaxNoInputTwice() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FFaxNoInputTwice", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  類似したローカライズされた文字列を検索します。
    '''</summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FFaxNoInputTwice_lblNumber_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FFaxNoInputTwice_lblNumb" & _
                    "er_Acs", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  類似したローカライズされた文字列を検索します。
    '''</summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FFaxNoInputTwice_pnlButtons_No_btnCancel() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FFaxNoInputTwice_pnlButt" & _
                    "ons_No_btnCancel", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  類似したローカライズされた文字列を検索します。
    '''</summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FFaxNoInputTwice_pnlButtons_No_btnCancel_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FFaxNoInputTwice_pnlButt" & _
                    "ons_No_btnCancel_ToolTip", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  類似したローカライズされた文字列を検索します。
    '''</summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FFaxNoInputTwice_pnlButtons_No_btnOK() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FFaxNoInputTwice_pnlButton" & _
                    "s_No_btnOK", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  類似したローカライズされた文字列を検索します。
    '''</summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FFaxNoInputTwice_pnlButtons_No_btnOK_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FFaxNoInputTwice_pnlButton" & _
                    "s_No_btnOK_ToolTip", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  類似したローカライズされた文字列を検索します。
    '''</summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FFaxNoInputTwice_pnlButtons_No_lnkHelp() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FFaxNoInputTwice_pnlButtons_No_lnkHelp", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  類似したローカライズされた文字列を検索します。
    '''</summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FFaxNoInputTwice_pnlButtons_No_lnkHelp_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FFaxNoInputTwice_pnlButtons_No_lnkHelp_ToolTip", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  類似したローカライズされた文字列を検索します。
    '''</summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FFaxNoInputTwice_txtNumber_lblSupplement() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FFaxNoInputTwice_txtNumbe" & _
                    "r_lblSupplement", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  類似したローカライズされた文字列を検索します。
    '''</summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FFaxNoInputTwice_txtNumber_lblSupplement_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FFaxNoInputTwice_txtNumbe" & _
                    "r_lblSupplement_ToolTip", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  類似したローカライズされた文字列を検索します。
    '''</summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectHeaderFooter() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectHeaderFooter", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  類似したローカライズされた文字列を検索します。
    '''</summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectHeaderFooter_lblCount() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectHeaderFooter_lblCo" & _
                    "unt", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  類似したローカライズされた文字列を検索します。
    '''</summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectHeaderFooter_lblMessage() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectHeaderFooter_lblM" & _
                    "essage", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  類似したローカライズされた文字列を検索します。
    '''</summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectHeaderFooter_lblTitleCount() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectHeaderFooter_lblT" & _
                    "itleCount", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  類似したローカライズされた文字列を検索します。
    '''</summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectHeaderFooter_pnlList_lblData() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectHeaderFooter_pnlL" & _
                    "ist_lblData", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  類似したローカライズされた文字列を検索します。
    '''</summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectHeaderFooter_pnlList_pnlFooter_btnCancel() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectHeaderFooter_pnlL" & _
                    "ist_pnlFooter_btnCancel", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  類似したローカライズされた文字列を検索します。
    '''</summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectHeaderFooter_pnlList_pnlFooter_btnCancel_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectHeaderFooter_pnlL" & _
                    "ist_pnlFooter_btnCancel_ToolTip", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  類似したローカライズされた文字列を検索します。
    '''</summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectHeaderFooter_pnlList_pnlFooter_btnOK() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectHeaderFooter_pnlL" & _
                    "ist_pnlFooter_btnOK", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  類似したローカライズされた文字列を検索します。
    '''</summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectHeaderFooter_pnlList_pnlFooter_btnOK_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectHeaderFooter_pnlL" & _
                    "ist_pnlFooter_btnOK_ToolTip", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  類似したローカライズされた文字列を検索します。
    '''</summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectHeaderFooter_pnlList_pnlFooter_lnkHelp() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectHeaderFooter_pnlL" & _
                    "ist_pnlFooter_lnkHelp", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  類似したローカライズされた文字列を検索します。
    '''</summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectHeaderFooter_pnlList_pnlFooter_lnkHelp_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectHeaderFooter_pnlL" & _
                    "ist_pnlFooter_lnkHelp_ToolTip", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  類似したローカライズされた文字列を検索します。
    '''</summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectList() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectList", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  類似したローカライズされた文字列を検索します。
    '''</summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectList_lblCount() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectList_lblCount", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  類似したローカライズされた文字列を検索します。
    '''</summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectList_lblData() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectList_lblData", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  類似したローカライズされた文字列を検索します。
    '''</summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectList_lblData_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectList_lblData_ToolTi" & _
                    "p", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  類似したローカライズされた文字列を検索します。
    '''</summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectList_lblMessage() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectList_lblMessage", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  類似したローカライズされた文字列を検索します。
    '''</summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectList_lblMessage_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectList_lblMessage_Too" & _
                    "lTip", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  類似したローカライズされた文字列を検索します。
    '''</summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectList_lblTitleCount() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectList_lblTitleCount" & _
                    "", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  類似したローカライズされた文字列を検索します。
    '''</summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectList_pnlFooter_btnCancel() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectList_pnlFooter_btn" & _
                    "Cancel", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  類似したローカライズされた文字列を検索します。
    '''</summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectList_pnlFooter_btnCancel_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectList_pnlFooter_btn" & _
                    "Cancel_ToolTip", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  類似したローカライズされた文字列を検索します。
    '''</summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectList_pnlFooter_btnOK() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectList_pnlFooter_btnO" & _
                    "K", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  類似したローカライズされた文字列を検索します。
    '''</summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectList_pnlFooter_btnOK_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectList_pnlFooter_btnO" & _
                    "K_ToolTip", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  類似したローカライズされた文字列を検索します。
    '''</summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectList_pnlFooter_lnkHelp() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectList_pnlFooter_lnkH" & _
                    "elp", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  類似したローカライズされた文字列を検索します。
    '''</summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectList_pnlFooter_lnkHelp_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectList_pnlFooter_lnkH" & _
                    "elp_ToolTip", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  類似したローカライズされた文字列を検索します。
    '''</summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectList_pnlList_lblData() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectList_pnlList_lblDat" & _
                    "a", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  類似したローカライズされた文字列を検索します。
    '''</summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectList_pnlList_lblData_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectList_pnlList_lblDat" & _
                    "a_ToolTip", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  類似したローカライズされた文字列を検索します。
    '''</summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectRefer() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectRefer", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  類似したローカライズされた文字列を検索します。
    '''</summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectRefer_pnlButtons_No_btnCancel() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectRefer_pnlButtons_No" & _
                    "_btnCancel", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  類似したローカライズされた文字列を検索します。
    '''</summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectRefer_pnlButtons_No_btnCancel_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectRefer_pnlButtons_No" & _
                    "_btnCancel_ToolTip", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  類似したローカライズされた文字列を検索します。
    '''</summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectRefer_pnlButtons_No_btnOK() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectRefer_pnlButtons_No_" & _
                    "btnOK", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  類似したローカライズされた文字列を検索します。
    '''</summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectRefer_pnlButtons_No_btnOK_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectRefer_pnlButtons_No_" & _
                    "btnOK_ToolTip", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  類似したローカライズされた文字列を検索します。
    '''</summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectRefer_pnlButtons_No_lnkHelp() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectRefer_pnlButtons_No_" & _
                    "lnkHelp", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  類似したローカライズされた文字列を検索します。
    '''</summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectRefer_pnlButtons_No_lnkHelp_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectRefer_pnlButtons_No_" & _
                    "lnkHelp_ToolTip", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  類似したローカライズされた文字列を検索します。
    '''</summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectRefer_rdoGroup_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectRefer_rdoGroup_Acs", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  類似したローカライズされた文字列を検索します。
    '''</summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectRefer_rdoGroup_Acs_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectRefer_rdoGroup_Acs_T" & _
                    "oolTip", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  類似したローカライズされた文字列を検索します。
    '''</summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectRefer_rdoLevel_Acs() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectRefer_rdoLevel_Acs", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  類似したローカライズされた文字列を検索します。
    '''</summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectRefer_rdoLevel_Acs_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectRefer_rdoLevel_Acs_T" & _
                    "oolTip", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  類似したローカライズされた文字列を検索します。
    '''</summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectReferMulti() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectReferMulti", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  類似したローカライズされた文字列を検索します。
    '''</summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectReferMulti_pnlButtons_No_btnCancel() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectReferMulti_pnlButto" & _
                    "ns_No_btnCancel", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  類似したローカライズされた文字列を検索します。
    '''</summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectReferMulti_pnlButtons_No_btnCancel_ToolTip() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectReferMulti_pnlButto" & _
                    "ns_No_btnCancel_ToolTip", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  類似したローカライズされた文字列を検索します。
    '''</summary>
    Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectReferMulti_pnlButtons_No_btnOK() As String
        Get
            Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_UserControl_FSelectReferMulti_pnlButto" & _
                    "ns_No_btnOK", resourceCulture)
        End Get
    End Property

End Module
End Namespace
