Namespace My.Resources

    Friend Module Resources

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSelectMode_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSelectMode_btnOK" &Global.Microsoft.VisualBasic.ChrW(95)&"ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSelectMode_grpSendGroup() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSelectMode_grpSend"& _ 
                        "Group", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSelectMode_grpSendGroup_ctlSendGroup_rdoFaxGroup_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSelectMode_grpSend"& _ 
                        "Group_ctlSendGroup_rdoFaxGroup_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSelectMode_grpSendGroup_ctlSendGroup_rdoFaxGroup_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSelectMode_grpSend"& _ 
                        "Group_ctlSendGroup_rdoFaxGroup_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSelectMode_grpSendGroup_ctlSendGroup_rdoScanGroup_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSelectMode_grpSend"& _ 
                        "Group_ctlSendGroup_rdoScanGroup_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSelectMode_grpSendGroup_ctlSendGroup_rdoScanGroup_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSelectMode_grpSend"& _ 
                        "Group_ctlSendGroup_rdoScanGroup_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSelectMode_grpTargetModel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSelectMode_grpTarget"& _ 
                        "Model", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSelectMode_grpTargetModel_ctlTargetModel_rdoColor_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSelectMode_grpTarge"& _ 
                        "tModel_ctlTargetModel_rdoColor_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSelectMode_grpTargetModel_ctlTargetModel_rdoColor_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSelectMode_grpTarge"& _ 
                        "tModel_ctlTargetModel_rdoColor_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSelectMode_grpTargetModel_ctlTargetModel_rdoMono_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSelectMode_grpTarge"& _ 
                        "tModel_ctlTargetModel_rdoMono_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSelectMode_grpTargetModel_ctlTargetModel_rdoMono_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSelectMode_grpTarge"& _ 
                        "tModel_ctlTargetModel_rdoMono_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSelectMode_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSelectMode_lnkHelp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSelectMode_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSelectMode_lnkHelp_T"& _ 
                        "oolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_MenuItem_0() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_MenuItem_"& _ 
                        "0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_MenuItem_1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_MenuItem_"& _ 
                        "1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_MenuItem_2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_MenuItem_"& _ 
                        "2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_MenuItem_3() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_MenuItem_"& _ 
                        "3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlButton_btnSearch_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlButton"& _ 
                        "_btnSearch_AcsD", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlButton_btnSearch_AcsD_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlButton"& _ 
                        "_btnSearch_AcsD_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlButton_btnSelect_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlButton"& _ 
                        "_btnSelect_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlButton_btnSelect_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlButton"& _ 
                        "_btnSelect_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlButton_btnUnselect_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlButton"& _ 
                        "_btnUnselect_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlButton_btnUnselect_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlButton"& _ 
                        "_btnUnselect_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlButton_lblData() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlButton"& _ 
                        "_lblData", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlButton_lblData_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlButton"& _ 
                        "_lblData_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlButton_lblItemDisplay() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlButton"& _ 
                        "_lblItemDisplay", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlButton_lblItemDisplay_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlButton"& _ 
                        "_lblItemDisplay_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlButtons_No_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlButton"& _ 
                        "s_No_btnCancel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlButtons_No_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlButton"& _ 
                        "s_No_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlButtons_No_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlButton"& _ 
                        "s_No_btnOK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlButtons_No_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlButton"& _ 
                        "s_No_btnOK_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlButtons_No_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlButton"& _ 
                        "s_No_lnkHelp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlButtons_No_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlButton"& _ 
                        "s_No_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_btnIconSet_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_"& _ 
                        "btnIconSet_AcsD", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_btnIconSet_AcsD_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_"& _ 
                        "btnIconSet_AcsD_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_btnSetRefer_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_"& _ 
                        "btnSetRefer_AcsD", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_btnSetRefer_AcsD_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_"& _ 
                        "btnSetRefer_AcsD_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_chkWellUse_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_"& _ 
                        "chkWellUse_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_Label2_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_"& _ 
                        "Label2_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_lblDevType() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_"& _ 
                        "lblDevType", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_lblDevTypeDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_"& _ 
                        "lblDevTypeDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_lblFurigana_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_"& _ 
                        "lblFurigana_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_lblFurigana_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_"& _ 
                        "lblFurigana_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_lblGroupAbbrNo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_"& _ 
                        "lblGroupAbbrNo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_lblGroupAbbrNo_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_"& _ 
                        "lblGroupAbbrNo_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_lblIcon() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_"& _ 
                        "lblIcon", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_lblLanguage_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_"& _ 
                        "lblLanguage_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_lblLanguage_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_"& _ 
                        "lblLanguage_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_lblName_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_"& _ 
                        "lblName_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_lblName_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_"& _ 
                        "lblName_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_lblNecessary() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_"& _ 
                        "lblNecessary", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_lblNecessary_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_"& _ 
                        "lblNecessary_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_lblRefer() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_"& _ 
                        "lblRefer", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_lblReferName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_"& _ 
                        "lblReferName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_lblSearchKey_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_"& _ 
                        "lblSearchKey_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_lblSendType() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_"& _ 
                        "lblSendType", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_lblSendType_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_"& _ 
                        "lblSendType_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_lblSendTypeDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_"& _ 
                        "lblSendTypeDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_rdoFax_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_"& _ 
                        "rdoFax_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_rdoFax_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_"& _ 
                        "rdoFax_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_rdoScan_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_"& _ 
                        "rdoScan_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_rdoScan_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_"& _ 
                        "rdoScan_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_txtGroupAbbrNo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_"& _ 
                        "txtGroupAbbrNo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_txtGroupAbbrNo_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_"& _ 
                        "txtGroupAbbrNo_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_txtName_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_"& _ 
                        "txtName_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_txtName_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlHeader_"& _ 
                        "txtName_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlTitle_lblData() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_Group_FSingleEdit_pnlTitle_"& _ 
                        "lblData", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
