Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlErase_ctlFrame_grpTitle_Acs_ctlSize_lblUnit_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSe" & _
                        "tting_pnlMain_pnlSetting_ctlErase_ctlFrame_grpTitle_Acs_ctlSize_lblUnit_ToolTip"& _ 
                        "", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlErase_ctlLeft_grpTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSe" & _
                        "tting_pnlMain_pnlSetting_ctlErase_ctlLeft_grpTitle_Acs"& _ 
                        "", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlErase_ctlLeft_grpTitle_Acs_chkSetting_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSe" & _
                        "tting_pnlMain_pnlSetting_ctlErase_ctlLeft_grpTitle_Acs_chkSetting_Acs"& _ 
                        "", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlErase_ctlLeft_grpTitle_Acs_chkSetting_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSe" & _
                        "tting_pnlMain_pnlSetting_ctlErase_ctlLeft_grpTitle_Acs_chkSetting_Acs_ToolTip"& _ 
                        "", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlErase_ctlLeft_grpTitle_Acs_ctlSize_lblUnit() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSe" & _
                        "tting_pnlMain_pnlSetting_ctlErase_ctlLeft_grpTitle_Acs_ctlSize_lblUnit"& _ 
                        "", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlErase_ctlLeft_grpTitle_Acs_ctlSize_lblUnit_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSe" & _
                        "tting_pnlMain_pnlSetting_ctlErase_ctlLeft_grpTitle_Acs_ctlSize_lblUnit_ToolTip"& _ 
                        "", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlErase_ctlRight_grpTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSe" & _
                        "tting_pnlMain_pnlSetting_ctlErase_ctlRight_grpTitle_Acs"& _ 
                        "", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlErase_ctlRight_grpTitle_Acs_chkSetting_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSe" & _
                        "tting_pnlMain_pnlSetting_ctlErase_ctlRight_grpTitle_Acs_chkSetting_Acs"& _ 
                        "", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlErase_ctlRight_grpTitle_Acs_chkSetting_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSe" & _
                        "tting_pnlMain_pnlSetting_ctlErase_ctlRight_grpTitle_Acs_chkSetting_Acs_ToolTip"& _ 
                        "", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlErase_ctlRight_grpTitle_Acs_ctlSize_lblUnit() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSe" & _
                        "tting_pnlMain_pnlSetting_ctlErase_ctlRight_grpTitle_Acs_ctlSize_lblUnit"& _ 
                        "", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlErase_ctlRight_grpTitle_Acs_ctlSize_lblUnit_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSe" & _
                        "tting_pnlMain_pnlSetting_ctlErase_ctlRight_grpTitle_Acs_ctlSize_lblUnit_ToolTi"& _ 
                        "p"& _ 
                        "", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlErase_ctlTop_grpTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSe" & _
                        "tting_pnlMain_pnlSetting_ctlErase_ctlTop_grpTitle_Acs"& _ 
                        "", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlErase_ctlTop_grpTitle_Acs_chkSetting_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSe" & _
                        "tting_pnlMain_pnlSetting_ctlErase_ctlTop_grpTitle_Acs_chkSetting_Acs"& _ 
                        "", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlErase_ctlTop_grpTitle_Acs_chkSetting_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSe" & _
                        "tting_pnlMain_pnlSetting_ctlErase_ctlTop_grpTitle_Acs_chkSetting_Acs_ToolTip"& _ 
                        "", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlErase_ctlTop_grpTitle_Acs_ctlSize_lblUnit() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSe" & _
                        "tting_pnlMain_pnlSetting_ctlErase_ctlTop_grpTitle_Acs_ctlSize_lblUnit"& _ 
                        "", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlErase_ctlTop_grpTitle_Acs_ctlSize_lblUnit_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSe" & _
                        "tting_pnlMain_pnlSetting_ctlErase_ctlTop_grpTitle_Acs_ctlSize_lblUnit_ToolTip"& _ 
                        "", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlErase_grpSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSe" & _
                        "tting_pnlMain_pnlSetting_ctlErase_grpSetting"& _ 
                        "", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlErase_grpSetting_rdoFractionalSetting_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSe" & _
                        "tting_pnlMain_pnlSetting_ctlErase_grpSetting_rdoFractionalSetting_Acs"& _ 
                        "", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlErase_grpSetting_rdoFractionalSetting_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSe" & _
                        "tting_pnlMain_pnlSetting_ctlErase_grpSetting_rdoFractionalSetting_Acs_ToolTip"& _ 
                        "", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlErase_grpSetting_rdoFrameSetting_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSe" & _
                        "tting_pnlMain_pnlSetting_ctlErase_grpSetting_rdoFrameSetting_Acs"& _ 
                        "", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlErase_grpSetting_rdoFrameSetting_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSe" & _
                        "tting_pnlMain_pnlSetting_ctlErase_grpSetting_rdoFrameSetting_Acs_ToolTip"& _ 
                        "", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlErase_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSe" & _
                        "tting_pnlMain_pnlSetting_ctlErase_lblDetail"& _ 
                        "", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlFileFormat_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSe" & _
                        "tting_pnlMain_pnlSetting_ctlFileFormat_lblDetail"& _ 
                        "", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlFileFormat_lblDetailRhain2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSe" & _
                        "tting_pnlMain_pnlSetting_ctlFileFormat_lblDetailRhain2"& _ 
                        "", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlFileFormat_lblPageUnit_Asc() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSe" & _
                        "tting_pnlMain_pnlSetting_ctlFileFormat_lblPageUnit_Asc"& _ 
                        "", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlFileFormat_lblTitleName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSe" & _
                        "tting_pnlMain_pnlSetting_ctlFileFormat_lblTitleName"& _ 
                        "", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlFileFormat_lblTitleName_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSe" & _
                        "tting_pnlMain_pnlSetting_ctlFileFormat_lblTitleName_Acs"& _ 
                        "", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlFileFormat_lblTitleName_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSe" & _
                        "tting_pnlMain_pnlSetting_ctlFileFormat_lblTitleName_Acs_ToolTip"& _ 
                        "", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlFileFormat_lblTitleName_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSe" & _
                        "tting_pnlMain_pnlSetting_ctlFileFormat_lblTitleName_ToolTip"& _ 
                        "", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlFileFormat_rdoAll_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSe" & _
                        "tting_pnlMain_pnlSetting_ctlFileFormat_rdoAll_Acs"& _ 
                        "", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlFileFormat_rdoAll_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSe" & _
                        "tting_pnlMain_pnlSetting_ctlFileFormat_rdoAll_Acs_ToolTip"& _ 
                        "", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlFileFormat_rdoSingle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSe" & _
                        "tting_pnlMain_pnlSetting_ctlFileFormat_rdoSingle_Acs"& _ 
                        "", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlFileFormat_rdoSingle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSe" & _
                        "tting_pnlMain_pnlSetting_ctlFileFormat_rdoSingle_Acs_ToolTip"& _ 
                        "", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlFillImage_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSe" & _
                        "tting_pnlMain_pnlSetting_ctlFillImage_chkData_Acs"& _ 
                        "", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlFillImage_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSe" & _
                        "tting_pnlMain_pnlSetting_ctlFillImage_chkData_Acs_ToolTip"& _ 
                        "", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlFillImage_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSe" & _
                        "tting_pnlMain_pnlSetting_ctlFillImage_lblDetail"& _ 
                        "", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlHeaderFooter_btnBrowze() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSe" & _
                        "tting_pnlMain_pnlSetting_ctlHeaderFooter_btnBrowze"& _ 
                        "", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlHeaderFooter_btnBrowze_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSe" & _
                        "tting_pnlMain_pnlSetting_ctlHeaderFooter_btnBrowze_ToolTip"& _ 
                        "", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlHeaderFooter_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSe" & _
                        "tting_pnlMain_pnlSetting_ctlHeaderFooter_chkData_Acs"& _ 
                        "", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlHeaderFooter_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSe" & _
                        "tting_pnlMain_pnlSetting_ctlHeaderFooter_chkData_Acs_ToolTip"& _ 
                        "", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlHeaderFooter_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSe" & _
                        "tting_pnlMain_pnlSetting_ctlHeaderFooter_lblDetail"& _ 
                        "", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlHeaderFooter_lblTitleName_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSe" & _
                        "tting_pnlMain_pnlSetting_ctlHeaderFooter_lblTitleName_Acs"& _ 
                        "", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlNegPosReverse_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSe" & _
                        "tting_pnlMain_pnlSetting_ctlNegPosReverse_chkData_Acs"& _ 
                        "", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlNegPosReverse_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSe" & _
                        "tting_pnlMain_pnlSetting_ctlNegPosReverse_chkData_Acs_ToolTip"& _ 
                        "", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlNegPosReverse_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSe" & _
                        "tting_pnlMain_pnlSetting_ctlNegPosReverse_lblDetail"& _ 
                        "", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlNoImageAreaErase_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSe" & _
                        "tting_pnlMain_pnlSetting_ctlNoImageAreaErase_chkData_Acs"& _ 
                        "", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlNoImageAreaErase_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSe" & _
                        "tting_pnlMain_pnlSetting_ctlNoImageAreaErase_chkData_Acs_ToolTip"& _ 
                        "", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlNoImageAreaErase_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSe" & _
                        "tting_pnlMain_pnlSetting_ctlNoImageAreaErase_lblDetail"& _ 
                        "", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlOrientation_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSe" & _
                        "tting_pnlMain_pnlSetting_ctlOrientation_lblDetail"& _ 
                        "", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlOrientation_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSe" & _
                        "tting_pnlMain_pnlSetting_ctlOrientation_lblTitle_Acs"& _ 
                        "", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlOrientation_pnlSetting_rdoBottom_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSe" & _
                        "tting_pnlMain_pnlSetting_ctlOrientation_pnlSetting_rdoBottom_Acs"& _ 
                        "", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlOrientation_pnlSetting_rdoBottom_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSe" & _
                        "tting_pnlMain_pnlSetting_ctlOrientation_pnlSetting_rdoBottom_Acs_ToolTip"& _ 
                        "", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlOrientation_pnlSetting_rdoLeft_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrAPh10Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSe" & _
                        "tting_pnlMain_pnlSetting_ctlOrientation_pnlSetting_rdoLeft_Acs"& _ 
                        "", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
