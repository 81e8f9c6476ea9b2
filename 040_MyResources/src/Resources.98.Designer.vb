Option Strict On
Option Explicit On

Imports System

Namespace My.Resources

    Friend Module Resources

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_lblFilePathHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_lblFilePathHelp_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_lblHost_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_lblHost_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_lblHost_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_lblHost_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_lblHostHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_lblHostHelp_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_lblPassword_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_lblPassword_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_lblPassword_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_lblPassword_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_lblPasswordHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_lblPasswordHelp_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_lblPortNo_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_lblPortNo_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_lblPortNo_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_lblPortNo_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_lblPortNoHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_lblPortNoHelp_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_lblUserID_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_lblUserID_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_lblUserID_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_lblUserID_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_lblUserIDHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_lblUserIDHelp_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_txtFilePath_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_txtFilePath_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_txtFilePath_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_txtFilePath_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_txtHost_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_txtHost_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_txtHost_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_txtHost_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_txtPassword_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_txtPassword_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_txtPassword_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_txtPassword_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_txtPortNo_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_txtPortNo_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_txtPortNo_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_txtPortNo_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_txtUserID_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_txtUserID_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_txtUserID_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlFtp_grpSetting_txtUserID_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_btnBrowse_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_btnBrowse_AcsD", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_btnBrowse_AcsD_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_btnBrowse_AcsD_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_btnSearch_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_btnSearch_AcsD", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_btnSelect_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_btnSelect_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_btnUnSelect_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_btnUnSelect_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_lblAbbrList() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_lblAbbrList", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_lblAbbrList_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_lblAbbrList_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_lblAbbrNo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_lblAbbrNo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_lblAbbrNo_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_lblAbbrNo_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_lblBoxName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_lblBoxName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_lblBoxName_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_lblBoxName_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_lblGroupName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_lblGroupName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_lblGroupName_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_lblGroupName_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_lblGroupNo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_lblGroupNo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_lblGroupNo_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_lblGroupNo_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_lblSendGroup() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_lblSendGroup", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_lblSendGroup_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_lblSendGroup_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_lblSendGroupImage() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_lblSendGroupImage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_lblSendGroupImage_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_lblSendGroupImage_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_lblSendModeImage() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_lblSendModeImage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_lblSendModeImage_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_lblSendModeImage_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_lblTitleAbbrNo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_lblTitleAbbrNo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_lblTitleAbbrNo_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_lblTitleAbbrNo_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_lblTitleGroupName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_lblTitleGroupName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_lblTitleGroupName_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_lblTitleGroupName_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_lblTitleGroupNo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_lblTitleGroupNo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_lblTitleGroupNo_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_lblTitleGroupNo_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_lblTitleSendGroup() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_lblTitleSendGroup", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_lblTitleSendGroup_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlGroup_grpSetting_lblTitleSendGroup_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIfax_grpSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIfax_grpSetting", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIfax_grpSetting_chkIfaxSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIfax_grpSetting_chkIfaxSetting", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIfax_grpSetting_chkIfaxSetting_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIfax_grpSetting_chkIfaxSetting_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIfax_grpSetting_grpCompression() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIfax_grpSetting_grpCompression", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIfax_grpSetting_grpCompression_chkCompressionColor() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_EaglePh10Plugin_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIfax_grpSetting_grpCompression_chkCompressionColor", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
