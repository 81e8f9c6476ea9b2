Option Strict On
Option Explicit On

Imports System

Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlEmail_grpSetting_lblAddress_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlEmail_grpSetting_l"& _ 
                        "blAddress_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlEmail_grpSetting_lblHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlEmail_grpSetting_l"& _ 
                        "blHelp_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlEmail_grpSetting_txtAddress_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlEmail_grpSetting_t"& _ 
                        "xtAddress_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlEmail_grpSetting_txtAddress_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlEmail_grpSetting_t"& _ 
                        "xtAddress_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFax_grpSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFax_grpSetting",  _
                        resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFax_grpSetting_chkCheck_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFax_grpSetting_c"& _ 
                        "hkCheck_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFax_grpSetting_chkCheck_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFax_grpSetting_c"& _ 
                        "hkCheck_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFax_grpSetting_chkComm_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFax_grpSetting_c"& _ 
                        "hkComm_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFax_grpSetting_chkComm_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFax_grpSetting_c"& _ 
                        "hkComm_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFax_grpSetting_chkG3_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFax_grpSetting_c"& _ 
                        "hkG3_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFax_grpSetting_chkG3_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFax_grpSetting_c"& _ 
                        "hkG3_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFax_grpSetting_grpV34ECM() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFax_grpSetting_g"& _ 
                        "rpV34ECM", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFax_grpSetting_grpV34ECM_rdoECM_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFax_grpSetting_g"& _ 
                        "rpV34ECM_rdoECM_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFax_grpSetting_grpV34ECM_rdoECM_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFax_grpSetting_g"& _ 
                        "rpV34ECM_rdoECM_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFax_grpSetting_grpV34ECM_rdoNoSetting_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFax_grpSetting_g"& _ 
                        "rpV34ECM_rdoNoSetting_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFax_grpSetting_grpV34ECM_rdoNoSetting_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFax_grpSetting_g"& _ 
                        "rpV34ECM_rdoNoSetting_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFax_grpSetting_grpV34ECM_rdoV34_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFax_grpSetting_g"& _ 
                        "rpV34ECM_rdoV34_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFax_grpSetting_grpV34ECM_rdoV34_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFax_grpSetting_g"& _ 
                        "rpV34ECM_rdoV34_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFax_grpSetting_lblLine_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFax_grpSetting_l"& _ 
                        "blLine_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFax_grpSetting_lblLine_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFax_grpSetting_l"& _ 
                        "blLine_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFax_grpSetting_lblNumber_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFax_grpSetting_l"& _ 
                        "blNumber_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFax_grpSetting_lblNumber_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFax_grpSetting_l"& _ 
                        "blNumber_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFax_grpSetting_lblNumberHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFax_grpSetting_l"& _ 
                        "blNumberHelp_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFax_grpSetting_txtNumber_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFax_grpSetting_t"& _ 
                        "xtNumber_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFax_grpSetting_txtNumber_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFax_grpSetting_t"& _ 
                        "xtNumber_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFtp_grpSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFtp_grpSetting",  _
                        resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFtp_grpSetting_chkAnonymous_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFtp_grpSetting_c"& _ 
                        "hkAnonymous_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFtp_grpSetting_chkAnonymous_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFtp_grpSetting_c"& _ 
                        "hkAnonymous_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFtp_grpSetting_chkPassive_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFtp_grpSetting_c"& _ 
                        "hkPassive_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFtp_grpSetting_chkPassive_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFtp_grpSetting_c"& _ 
                        "hkPassive_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFtp_grpSetting_chkProxy_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFtp_grpSetting_c"& _ 
                        "hkProxy_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFtp_grpSetting_chkProxy_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFtp_grpSetting_c"& _ 
                        "hkProxy_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFtp_grpSetting_lblFilePath_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFtp_grpSetting_l"& _ 
                        "blFilePath_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFtp_grpSetting_lblFilePath_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFtp_grpSetting_l"& _ 
                        "blFilePath_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFtp_grpSetting_lblFilePathHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFtp_grpSetting_l"& _ 
                        "blFilePathHelp_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFtp_grpSetting_lblHost_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFtp_grpSetting_l"& _ 
                        "blHost_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFtp_grpSetting_lblHost_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFtp_grpSetting_l"& _ 
                        "blHost_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFtp_grpSetting_lblHostHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFtp_grpSetting_l"& _ 
                        "blHostHelp_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFtp_grpSetting_lblPassword_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFtp_grpSetting_l"& _ 
                        "blPassword_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFtp_grpSetting_lblPassword_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFtp_grpSetting_l"& _ 
                        "blPassword_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFtp_grpSetting_lblPasswordHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFtp_grpSetting_l"& _ 
                        "blPasswordHelp_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFtp_grpSetting_lblPortNo_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFtp_grpSetting_l"& _ 
                        "blPortNo_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFtp_grpSetting_lblPortNo_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFtp_grpSetting_l"& _ 
                        "blPortNo_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFtp_grpSetting_lblPortNoHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFtp_grpSetting_l"& _ 
                        "blPortNoHelp_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFtp_grpSetting_lblUserID_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFtp_grpSetting_l"& _ 
                        "blUserID_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFtp_grpSetting_lblUserID_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFtp_grpSetting_l"& _ 
                        "blUserID_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFtp_grpSetting_lblUserIDHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFtp_grpSetting_l"& _ 
                        "blUserIDHelp_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFtp_grpSetting_txtFilePath_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFtp_grpSetting_t"& _ 
                        "xtFilePath_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFtp_grpSetting_txtFilePath_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFtp_grpSetting_t"& _ 
                        "xtFilePath_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFtp_grpSetting_txtHost_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFtp_grpSetting_t"& _ 
                        "xtHost_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFtp_grpSetting_txtHost_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFtp_grpSetting_t"& _ 
                        "xtHost_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFtp_grpSetting_txtPassword_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFtp_grpSetting_t"& _ 
                        "xtPassword_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFtp_grpSetting_txtPassword_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFtp_grpSetting_t"& _ 
                        "xtPassword_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFtp_grpSetting_txtPortNo_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFtp_grpSetting_t"& _ 
                        "xtPortNo_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFtp_grpSetting_txtPortNo_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFtp_grpSetting_t"& _ 
                        "xtPortNo_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFtp_grpSetting_txtUserID_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFtp_grpSetting_t"& _ 
                        "xtUserID_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFtp_grpSetting_txtUserID_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_SpeedDial_FSingleEdit_pnlMain_ctlFtp_grpSetting_t"& _ 
                        "xtUserID_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
