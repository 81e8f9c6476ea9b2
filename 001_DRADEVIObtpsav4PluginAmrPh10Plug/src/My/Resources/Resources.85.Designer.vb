Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSelectMode_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSelectMode" & _
                        "_btnCancel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSelectMode_btnCancel_ToolTip() _
                    As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSelectMode" & _
                        "_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSelectMode_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSelectMode_" & _
                        "btnOK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSelectMode_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSelectMode_" & _
                        "btnOK_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSelectMode_grpSendMode() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSelectMode_" & _
                        "grpSendMode", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSelectMode_grpSendMode_ctlSendMode_rdoBox_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSelectMode_" & _
                        "grpSendMode_ctlSendMode_rdoBox_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSelectMode_grpSendMode_ctlSendMode_rdoBox_Acs_ToolTip() _
                    As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSelectMode_" & _
                        "grpSendMode_ctlSendMode_rdoBox_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSelectMode_grpSendMode_ctlSendMode_rdoBoxFax_Acs() _
                    As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSelectMode_" & _
                        "grpSendMode_ctlSendMode_rdoBoxFax_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSelectMode_grpSendMode_ctlSendMode_rdoBoxFax_Acs_ToolTip() _
                    As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSelectMode_" & _
                        "grpSendMode_ctlSendMode_rdoBoxFax_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSelectMode_grpSendMode_ctlSendMode_rdoEmail_Acs() _
                    As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSelectMode_" & _
                        "grpSendMode_ctlSendMode_rdoEmail_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSelectMode_grpSendMode_ctlSendMode_rdoEmail_Acs_ToolTip() _
                    As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSelectMode_" & _
                        "grpSendMode_ctlSendMode_rdoEmail_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSelectMode_grpSendMode_ctlSendMode_rdoFax_Acs() _
                    As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSelectMode_" & _
                        "grpSendMode_ctlSendMode_rdoFax_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSelectMode_grpSendMode_ctlSendMode_rdoFax_Acs_ToolTip() _
                    As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSelectMode_" & _
                        "grpSendMode_ctlSendMode_rdoFax_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSelectMode_grpSendMode_ctlSendMode_rdoFtp_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSelectMode_" & _
                        "grpSendMode_ctlSendMode_rdoFtp_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSelectMode_grpSendMode_ctlSendMode_rdoFtp_Acs_ToolTip() _
                    As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSelectMode_" & _
                        "grpSendMode_ctlSendMode_rdoFtp_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSelectMode_grpSendMode_ctlSendMode_rdoIfax_Acs() _
                    As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSelectMode_" & _
                        "grpSendMode_ctlSendMode_rdoIfax_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSelectMode_grpSendMode_ctlSendMode_rdoIfax_Acs_ToolTip() _
                    As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSelectMode_" & _
                        "grpSendMode_ctlSendMode_rdoIfax_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSelectMode_grpSendMode_ctlSendMode_rdoIPAddressFax_Acs() _
                    As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSelectMode_" & _
                        "grpSendMode_ctlSendMode_rdoIPAddressFax_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSelectMode_grpSendMode_ctlSendMode_rdoIPAddressFax_Acs_ToolTip() _
                    As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSelectMode_" & _
                        "grpSendMode_ctlSendMode_rdoIPAddressFax_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSelectMode_grpSendMode_ctlSendMode_rdoSipFax_Acs() _
                    As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSelectMode_" & _
                        "grpSendMode_ctlSendMode_rdoSipFax_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSelectMode_grpSendMode_ctlSendMode_rdoSipFax_Acs_ToolTip() _
                    As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSelectMode_" & _
                        "grpSendMode_ctlSendMode_rdoSipFax_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSelectMode_grpSendMode_ctlSendMode_rdoSmb_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSelectMode_" & _
                        "grpSendMode_ctlSendMode_rdoSmb_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSelectMode_grpSendMode_ctlSendMode_rdoSmb_Acs_ToolTip() _
                    As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSelectMode_" & _
                        "grpSendMode_ctlSendMode_rdoSmb_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSelectMode_grpSendMode_ctlSendMode_rdoWebDav_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSelectMode_" & _
                        "grpSendMode_ctlSendMode_rdoWebDav_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSelectMode_grpSendMode_ctlSendMode_rdoWebDav_Acs_ToolTip() _
                    As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSelectMode_" & _
                        "grpSendMode_ctlSendMode_rdoWebDav_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSelectMode_grpTargetModel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSelectMode_" & _
                        "grpTargetModel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSelectMode_grpTargetModel_ctlTargetModel_rdoColor_Acs() _
                    As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSelectMode_" & _
                        "grpTargetModel_ctlTargetModel_rdoColor_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSelectMode_grpTargetModel_ctlTargetModel_rdoColor_Acs_ToolTip() _
                    As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSelectMode_" & _
                        "grpTargetModel_ctlTargetModel_rdoColor_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSelectMode_grpTargetModel_ctlTargetModel_rdoMono_Acs() _
                    As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSelectMode_" & _
                        "grpTargetModel_ctlTargetModel_rdoMono_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSelectMode_grpTargetModel_ctlTargetModel_rdoMono_Acs_ToolTip() _
                    As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSelectMode_" & _
                        "grpTargetModel_ctlTargetModel_rdoMono_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSelectMode_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSelectMode_lnk" & _
                        "Help", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSelectMode_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSelectMode_lnk" & _
                        "Help_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlButtons_No_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pn" & _
                        "lButtons_No_btnCancel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlButtons_No_btnCancel_ToolTip() _
                    As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pn" & _
                        "lButtons_No_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlButtons_No_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pn" & _
                        "lButtons_No_btnOK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlButtons_No_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pn" & _
                        "lButtons_No_btnOK_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlButtons_No_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pn" & _
                        "lButtons_No_lnkHelp", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlButtons_No_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pn" & _
                        "lButtons_No_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlHeader_btnIconSet_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pn" & _
                        "lHeader_btnIconSet_AcsD", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlHeader_btnIconSet_AcsD_ToolTip() _
                    As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pn" & _
                        "lHeader_btnIconSet_AcsD_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlHeader_btnSetRefer_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pn" & _
                        "lHeader_btnSetRefer_AcsD", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlHeader_btnSetRefer_AcsD_ToolTip() _
                    As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pn" & _
                        "lHeader_btnSetRefer_AcsD_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlHeader_chkWellUse_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pn" & _
                        "lHeader_chkWellUse_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlHeader_chkWellUse_Acs_ToolTip() _
                    As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pn" & _
                        "lHeader_chkWellUse_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlHeader_lblAbbrNo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pn" & _
                        "lHeader_lblAbbrNo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlHeader_lblAbbrNo_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pn" & _
                        "lHeader_lblAbbrNo_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlHeader_lblIcon() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pn" & _
                        "lHeader_lblIcon", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlHeader_lblName_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pn" & _
                        "lHeader_lblName_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlHeader_lblName_Acs_ToolTip() _
                    As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pn" & _
                        "lHeader_lblName_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlHeader_lblNameDetail_ToolTip() _
                    As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pn" & _
                        "lHeader_lblNameDetail_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlHeader_lblNecessary() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pn" & _
                        "lHeader_lblNecessary", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlHeader_lblNecessary_ToolTip() _
                    As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pn" & _
                        "lHeader_lblNecessary_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlHeader_lblRefer_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pn" & _
                        "lHeader_lblRefer_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlHeader_lblRefer_Acs_ToolTip() _
                    As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pn" & _
                        "lHeader_lblRefer_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlHeader_lblReferName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pn" & _
                        "lHeader_lblReferName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlHeader_lblReferName_ToolTip() _
                    As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pn" & _
                        "lHeader_lblReferName_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlHeader_lblSearchKey_Acs() _
                    As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pn" & _
                        "lHeader_lblSearchKey_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlHeader_lblSearchKey_Acs_ToolTip() _
                    As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pn" & _
                        "lHeader_lblSearchKey_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlHeader_lblSendMode_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pn" & _
                        "lHeader_lblSendMode_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlHeader_lblSendMode_Acs_ToolTip() _
                    As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pn" & _
                        "lHeader_lblSendMode_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlHeader_lblSendModeName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pn" & _
                        "lHeader_lblSendModeName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlHeader_lblTargetDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pn" & _
                        "lHeader_lblTargetDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlHeader_lblTargetDevice() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pn" & _
                        "lHeader_lblTargetDevice", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
