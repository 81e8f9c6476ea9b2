Namespace My.Resources

    Friend Module Resources


        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlEncryptExtractDocPic_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pn" &
                        "lMain_pnlSetting_ctlEncryptExtractDocPic_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlEncryptLv_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pn" &
                        "lMain_pnlSetting_ctlEncryptLv_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlEncryptLv_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pn" &
                        "lMain_pnlSetting_ctlEncryptLv_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlEncryptPasswd_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pn" &
                        "lMain_pnlSetting_ctlEncryptPasswd_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlEncryptPasswd_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pn" &
                        "lMain_pnlSetting_ctlEncryptPasswd_lblTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlEncryptPasswd_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pn" &
                        "lMain_pnlSetting_ctlEncryptPasswd_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlEncryptPrintLv_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pn" &
                        "lMain_pnlSetting_ctlEncryptPrintLv_chkData_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlEncryptPrintLv_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pn" &
                        "lMain_pnlSetting_ctlEncryptPrintLv_chkData_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlEncryptPrintLv_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pn" &
                        "lMain_pnlSetting_ctlEncryptPrintLv_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlErase_ctlBottom_grpTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pn" &
                        "lMain_pnlSetting_ctlErase_ctlBottom_grpTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlErase_ctlBottom_grpTitle_Acs_chkSetting_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pn" &
                        "lMain_pnlSetting_ctlErase_ctlBottom_grpTitle_Acs_chkSetting_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlErase_ctlBottom_grpTitle_Acs_chkSetting_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pn" &
                        "lMain_pnlSetting_ctlErase_ctlBottom_grpTitle_Acs_chkSetting_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlErase_ctlBottom_grpTitle_Acs_ctlSize_lblUnit() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pn" &
                        "lMain_pnlSetting_ctlErase_ctlBottom_grpTitle_Acs_ctlSize_lblUnit", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlErase_ctlBottom_grpTitle_Acs_ctlSize_lblUnit_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pn" &
                        "lMain_pnlSetting_ctlErase_ctlBottom_grpTitle_Acs_ctlSize_lblUnit_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlErase_ctlFrame_grpTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pn" &
                        "lMain_pnlSetting_ctlErase_ctlFrame_grpTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlErase_ctlFrame_grpTitle_Acs_chkSetting_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pn" &
                        "lMain_pnlSetting_ctlErase_ctlFrame_grpTitle_Acs_chkSetting_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlErase_ctlFrame_grpTitle_Acs_chkSetting_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pn" &
                        "lMain_pnlSetting_ctlErase_ctlFrame_grpTitle_Acs_chkSetting_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlErase_ctlFrame_grpTitle_Acs_ctlSize_lblUnit() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pn" &
                        "lMain_pnlSetting_ctlErase_ctlFrame_grpTitle_Acs_ctlSize_lblUnit", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlErase_ctlFrame_grpTitle_Acs_ctlSize_lblUnit_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pn" &
                        "lMain_pnlSetting_ctlErase_ctlFrame_grpTitle_Acs_ctlSize_lblUnit_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlErase_ctlLeft_grpTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pn" &
                        "lMain_pnlSetting_ctlErase_ctlLeft_grpTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlErase_ctlLeft_grpTitle_Acs_chkSetting_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pn" &
                        "lMain_pnlSetting_ctlErase_ctlLeft_grpTitle_Acs_chkSetting_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlErase_ctlLeft_grpTitle_Acs_chkSetting_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pn" &
                        "lMain_pnlSetting_ctlErase_ctlLeft_grpTitle_Acs_chkSetting_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlErase_ctlLeft_grpTitle_Acs_ctlSize_lblUnit() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pn" &
                        "lMain_pnlSetting_ctlErase_ctlLeft_grpTitle_Acs_ctlSize_lblUnit", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlErase_ctlLeft_grpTitle_Acs_ctlSize_lblUnit_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pn" &
                        "lMain_pnlSetting_ctlErase_ctlLeft_grpTitle_Acs_ctlSize_lblUnit_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlErase_ctlRight_grpTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pn" &
                        "lMain_pnlSetting_ctlErase_ctlRight_grpTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlErase_ctlRight_grpTitle_Acs_chkSetting_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pn" &
                        "lMain_pnlSetting_ctlErase_ctlRight_grpTitle_Acs_chkSetting_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlErase_ctlRight_grpTitle_Acs_chkSetting_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pn" &
                        "lMain_pnlSetting_ctlErase_ctlRight_grpTitle_Acs_chkSetting_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlErase_ctlRight_grpTitle_Acs_ctlSize_lblUnit() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pn" &
                        "lMain_pnlSetting_ctlErase_ctlRight_grpTitle_Acs_ctlSize_lblUnit", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlErase_ctlRight_grpTitle_Acs_ctlSize_lblUnit_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pn" &
                        "lMain_pnlSetting_ctlErase_ctlRight_grpTitle_Acs_ctlSize_lblUnit_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlErase_ctlTop_grpTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pn" &
                        "lMain_pnlSetting_ctlErase_ctlTop_grpTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlErase_ctlTop_grpTitle_Acs_chkSetting_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pn" &
                        "lMain_pnlSetting_ctlErase_ctlTop_grpTitle_Acs_chkSetting_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlErase_ctlTop_grpTitle_Acs_chkSetting_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pn" &
                        "lMain_pnlSetting_ctlErase_ctlTop_grpTitle_Acs_chkSetting_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlErase_ctlTop_grpTitle_Acs_ctlSize_lblUnit() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pn" &
                        "lMain_pnlSetting_ctlErase_ctlTop_grpTitle_Acs_ctlSize_lblUnit", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlErase_ctlTop_grpTitle_Acs_ctlSize_lblUnit_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pn" &
                        "lMain_pnlSetting_ctlErase_ctlTop_grpTitle_Acs_ctlSize_lblUnit_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlErase_grpSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pn" &
                        "lMain_pnlSetting_ctlErase_grpSetting", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlErase_grpSetting_rdoFractionalSetting_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pn" &
                        "lMain_pnlSetting_ctlErase_grpSetting_rdoFractionalSetting_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlErase_grpSetting_rdoFractionalSetting_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pn" &
                        "lMain_pnlSetting_ctlErase_grpSetting_rdoFractionalSetting_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlErase_grpSetting_rdoFrameSetting_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pn" &
                        "lMain_pnlSetting_ctlErase_grpSetting_rdoFrameSetting_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlErase_grpSetting_rdoFrameSetting_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pn" &
                        "lMain_pnlSetting_ctlErase_grpSetting_rdoFrameSetting_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlErase_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pn" &
                        "lMain_pnlSetting_ctlErase_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlFaxResolution_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pn" &
                        "lMain_pnlSetting_ctlFaxResolution_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlFaxResolution_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pn" &
                        "lMain_pnlSetting_ctlFaxResolution_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlFileFormat_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pn" &
                        "lMain_pnlSetting_ctlFileFormat_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlFileFormat_lblDetailRhain2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pn" &
                        "lMain_pnlSetting_ctlFileFormat_lblDetailRhain2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlFileFormat_lblPageUnit_Asc() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pn" &
                        "lMain_pnlSetting_ctlFileFormat_lblPageUnit_Asc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlFileFormat_lblTitleName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pn" &
                        "lMain_pnlSetting_ctlFileFormat_lblTitleName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlFileFormat_lblTitleName_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pn" &
                        "lMain_pnlSetting_ctlFileFormat_lblTitleName_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlFileFormat_lblTitleName_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pn" &
                        "lMain_pnlSetting_ctlFileFormat_lblTitleName_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlFileFormat_lblTitleName_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pn" &
                        "lMain_pnlSetting_ctlFileFormat_lblTitleName_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlFileFormat_rdoAll_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pn" &
                        "lMain_pnlSetting_ctlFileFormat_rdoAll_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlFileFormat_rdoAll_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pn" &
                        "lMain_pnlSetting_ctlFileFormat_rdoAll_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlFileFormat_rdoSingle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph33Plugin_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pn" &
                        "lMain_pnlSetting_ctlFileFormat_rdoSingle_Acs", resourceCulture)
            End Get
        End Property

    End Module
End Namespace
