Namespace My.Resources

    Friend Module Resources


        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIfax_grpSetting_grpCompression_chkCompressionMH_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIfax_grpSetting_grpCompression_chkCompressionMH_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIfax_grpSetting_grpCompression_chkCompressionMMR() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIfax_grpSetting_grpCompression_chkCompressionMMR", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIfax_grpSetting_grpCompression_chkCompressionMMR_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIfax_grpSetting_grpCompression_chkCompressionMMR_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIfax_grpSetting_grpCompression_chkCompressionMono() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIfax_grpSetting_grpCompression_chkCompressionMono", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIfax_grpSetting_grpCompression_chkCompressionMono_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIfax_grpSetting_grpCompression_chkCompressionMono_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIfax_grpSetting_grpCompression_chkCompressionMR() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIfax_grpSetting_grpCompression_chkCompressionMR", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIfax_grpSetting_grpCompression_chkCompressionMR_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIfax_grpSetting_grpCompression_chkCompressionMR_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIfax_grpSetting_grpPaper() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIfax_grpSetting_grpPaper", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIfax_grpSetting_grpPaper_chkPaperA3() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIfax_grpSetting_grpPaper_chkPaperA3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIfax_grpSetting_grpPaper_chkPaperA3_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIfax_grpSetting_grpPaper_chkPaperA3_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIfax_grpSetting_grpPaper_chkPaperA4() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIfax_grpSetting_grpPaper_chkPaperA4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIfax_grpSetting_grpPaper_chkPaperA4_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIfax_grpSetting_grpPaper_chkPaperA4_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIfax_grpSetting_grpPaper_chkPaperB4() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIfax_grpSetting_grpPaper_chkPaperB4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIfax_grpSetting_grpPaper_chkPaperB4_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIfax_grpSetting_grpPaper_chkPaperB4_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIfax_grpSetting_grpResolution() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIfax_grpSetting_grpResolution", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIfax_grpSetting_grpResolution_chkResolution_200_100() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIfax_grpSetting_grpResolution_chkResolution_200_100", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIfax_grpSetting_grpResolution_chkResolution_200_100_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIfax_grpSetting_grpResolution_chkResolution_200_100_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIfax_grpSetting_grpResolution_chkResolution_200_200() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIfax_grpSetting_grpResolution_chkResolution_200_200", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIfax_grpSetting_grpResolution_chkResolution_200_200_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIfax_grpSetting_grpResolution_chkResolution_200_200_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIfax_grpSetting_grpResolution_chkResolution_400_400() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIfax_grpSetting_grpResolution_chkResolution_400_400", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIfax_grpSetting_grpResolution_chkResolution_400_400_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIfax_grpSetting_grpResolution_chkResolution_400_400_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIfax_grpSetting_grpResolution_chkResolution_600_600() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIfax_grpSetting_grpResolution_chkResolution_600_600", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIfax_grpSetting_grpResolution_chkResolution_600_600_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIfax_grpSetting_grpResolution_chkResolution_600_600_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIfax_grpSetting_lblAddress_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIfax_grpSetting_lblAddress_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIfax_grpSetting_lblAddress_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIfax_grpSetting_lblAddress_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIfax_grpSetting_lblComp_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIfax_grpSetting_lblComp_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIfax_grpSetting_lblHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIfax_grpSetting_lblHelp_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIfax_grpSetting_lblIfaxAddress_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIfax_grpSetting_lblIfaxAddress_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIfax_grpSetting_lblReso_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIfax_grpSetting_lblReso_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIfax_grpSetting_lblSize_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIfax_grpSetting_lblSize_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIfax_grpSetting_txtAddress_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIfax_grpSetting_txtAddress_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIfax_grpSetting_txtAddress_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIfax_grpSetting_txtAddress_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIpAddFax_grpSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIpAddFax_grpSetting", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIpAddFax_grpSetting_lblHost_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIpAddFax_grpSetting_lblHost_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIpAddFax_grpSetting_lblPortNumber_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIpAddFax_grpSetting_lblPortNumber_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIpAddFax_grpSetting_txtHost_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIpAddFax_grpSetting_txtHost_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIpAddFax_grpSetting_txtPortNumber_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlIpAddFax_grpSetting_txtPortNumber_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlNoSetting_grpSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlNoSetting_grpSetting", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlSipFax_grpSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlSipFax_grpSetting", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlSipFax_grpSetting_lblPhoneNumber_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlSipFax_grpSetting_lblPhoneNumber_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlSipFax_grpSetting_txtPhoneNumber_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlSipFax_grpSetting_txtPhoneNumber_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlSmb_grpSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlSmb_grpSetting", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlSmb_grpSetting_btnBrowse_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlSmb_grpSetting_btnBrowse_AcsD", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlSmb_grpSetting_btnBrowse_AcsD_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlSmb_grpSetting_btnBrowse_AcsD_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlSmb_grpSetting_lblFilePath_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlSmb_grpSetting_lblFilePath_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlSmb_grpSetting_lblFilePath_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlSmb_grpSetting_lblFilePath_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlSmb_grpSetting_lblFilePathHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlSmb_grpSetting_lblFilePathHelp_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlSmb_grpSetting_lblHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlSmb_grpSetting_lblHelp_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlSmb_grpSetting_lblHost_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlSmb_grpSetting_lblHost_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlSmb_grpSetting_lblHost_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlSmb_grpSetting_lblHost_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlSmb_grpSetting_lblHostHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlSmb_grpSetting_lblHostHelp_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlSmb_grpSetting_lblMessage() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlSmb_grpSetting_lblMessage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlSmb_grpSetting_lblMessage_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlSmb_grpSetting_lblMessage_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlSmb_grpSetting_lblPassword_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlSmb_grpSetting_lblPassword_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlSmb_grpSetting_lblPassword_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlSmb_grpSetting_lblPassword_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlSmb_grpSetting_lblPasswordHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlSmb_grpSetting_lblPasswordHelp_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlSmb_grpSetting_lblUserID_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlSmb_grpSetting_lblUserID_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlSmb_grpSetting_lblUserID_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSingleEdit_pnlMain_ctlSmb_grpSetting_lblUserID_Acs_ToolTip", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
