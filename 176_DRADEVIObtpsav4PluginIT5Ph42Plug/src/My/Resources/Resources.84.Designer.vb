#If _MyType <> "Empty" Then

Namespace My.Resources
    Partial Friend Module Resources


        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSelectMode_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSelectMode_" & _
                        "lnkHelp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSelectMode_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSelectMode_" & _
                        "lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_MenuItem_0() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_" & _
                        "MenuItem_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_MenuItem_1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_" & _
                        "MenuItem_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_MenuItem_2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_" & _
                        "MenuItem_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_MenuItem_3() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_" & _
                        "MenuItem_3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlButton_btnSearch_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_" & _
                        "pnlButton_btnSearch_AcsD", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlButton_btnSearch_AcsD_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_" & _
                        "pnlButton_btnSearch_AcsD_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlButton_btnSelect_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_" & _
                        "pnlButton_btnSelect_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlButton_btnSelect_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_" & _
                        "pnlButton_btnSelect_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlButton_btnUnselect_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_" & _
                        "pnlButton_btnUnselect_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlButton_btnUnselect_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_" & _
                        "pnlButton_btnUnselect_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlButton_lblData() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_" & _
                        "pnlButton_lblData", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlButton_lblData_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_" & _
                        "pnlButton_lblData_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlButton_lblItemDisplay() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_" & _
                        "pnlButton_lblItemDisplay", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlButton_lblItemDisplay_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_" & _
                        "pnlButton_lblItemDisplay_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlButtons_No_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_" & _
                        "pnlButtons_No_btnCancel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlButtons_No_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_" & _
                        "pnlButtons_No_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlButtons_No_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_" & _
                        "pnlButtons_No_btnOK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlButtons_No_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_" & _
                        "pnlButtons_No_btnOK_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlButtons_No_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_" & _
                        "pnlButtons_No_lnkHelp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlButtons_No_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_" & _
                        "pnlButtons_No_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_btnIconSet_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_" & _
                        "pnlHeader_btnIconSet_AcsD", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_btnIconSet_AcsD_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_" & _
                        "pnlHeader_btnIconSet_AcsD_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_btnSetRefer_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_" & _
                        "pnlHeader_btnSetRefer_AcsD", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_btnSetRefer_AcsD_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_" & _
                        "pnlHeader_btnSetRefer_AcsD_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_chkWellUse_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_" & _
                        "pnlHeader_chkWellUse_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_Label2_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_" & _
                        "pnlHeader_Label2_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_lblDevType() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_" & _
                        "pnlHeader_lblDevType", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_lblDevTypeDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_" & _
                        "pnlHeader_lblDevTypeDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_lblFurigana_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_" & _
                        "pnlHeader_lblFurigana_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_lblFurigana_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_" & _
                        "pnlHeader_lblFurigana_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_lblGroupAbbrNo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_" & _
                        "pnlHeader_lblGroupAbbrNo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_lblGroupAbbrNo_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_" & _
                        "pnlHeader_lblGroupAbbrNo_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_lblIcon() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_" & _
                        "pnlHeader_lblIcon", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_lblLanguage_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_" & _
                        "pnlHeader_lblLanguage_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_lblLanguage_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_" & _
                        "pnlHeader_lblLanguage_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_lblName_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_" & _
                        "pnlHeader_lblName_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_lblName_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_" & _
                        "pnlHeader_lblName_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_lblNecessary() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_" & _
                        "pnlHeader_lblNecessary", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_lblNecessary_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_" & _
                        "pnlHeader_lblNecessary_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_lblRefer() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_" & _
                        "pnlHeader_lblRefer", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_lblReferName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_" & _
                        "pnlHeader_lblReferName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_lblSearchKey_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_" & _
                        "pnlHeader_lblSearchKey_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_lblSendType() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_" & _
                        "pnlHeader_lblSendType", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_lblSendType_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_" & _
                        "pnlHeader_lblSendType_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_lblSendTypeDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_" & _
                        "pnlHeader_lblSendTypeDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_rdoFax_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_" & _
                        "pnlHeader_rdoFax_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_rdoFax_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_" & _
                        "pnlHeader_rdoFax_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_rdoScan_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_" & _
                        "pnlHeader_rdoScan_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_rdoScan_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_" & _
                        "pnlHeader_rdoScan_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_txtGroupAbbrNo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_" & _
                        "pnlHeader_txtGroupAbbrNo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_txtGroupAbbrNo_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_" & _
                        "pnlHeader_txtGroupAbbrNo_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_txtName_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_" & _
                        "pnlHeader_txtName_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_txtName_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_" & _
                        "pnlHeader_txtName_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlTitle_lblData() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_" & _
                        "pnlTitle_lblData", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlTitle_lblData_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_" & _
                        "pnlTitle_lblData_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlTitle_lblItemDisplay() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_" & _
                        "pnlTitle_lblItemDisplay", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlTitle_lblItemDisplay_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_Group_FSingleEdit_" & _
                        "pnlTitle_lblItemDisplay_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_PrefixSuffix_FSingleEdit() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_PrefixSuffix_FSingleE" & _
                        "dit", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_PrefixSuffix_FSingleEdit_lblNecessary() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_PrefixSuffix_FSingleE" & _
                        "dit_lblNecessary", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_PrefixSuffix_FSingleEdit_lblNecessary_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_PrefixSuffix_FSingleE" & _
                        "dit_lblNecessary_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_PrefixSuffix_FSingleEdit_lblNo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_PrefixSuffix_FSingleE" & _
                        "dit_lblNo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_PrefixSuffix_FSingleEdit_lblNo_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_PrefixSuffix_FSingleE" & _
                        "dit_lblNo_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_PrefixSuffix_FSingleEdit_lblNumber() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_PrefixSuffix_FSingleE" & _
                        "dit_lblNumber", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_PrefixSuffix_FSingleEdit_lblNumber_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_PrefixSuffix_FSingleE" & _
                        "dit_lblNumber_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_PrefixSuffix_FSingleEdit_lblPrefix_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_PrefixSuffix_FSingleE" & _
                        "dit_lblPrefix_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_PrefixSuffix_FSingleEdit_lblPrefix_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_Setting_Address_PrefixSuffix_FSingleE" & _
                        "dit_lblPrefix_Acs_ToolTip", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
#End If
