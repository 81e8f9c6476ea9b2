Namespace My.Resources

    Friend Module Resources


        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlEmail_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommu" & _
                        "nicationSetting_pnlMain_pnlSetting_ctlEmail_chkData_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlEmail_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommu" & _
                        "nicationSetting_pnlMain_pnlSetting_ctlEmail_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlEmail_lblTitleName_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommu" & _
                        "nicationSetting_pnlMain_pnlSetting_ctlEmail_lblTitleName_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlEmail_lblTitleName_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommu" & _
                        "nicationSetting_pnlMain_pnlSetting_ctlEmail_lblTitleName_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlEmail_txtItem_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommu" & _
                        "nicationSetting_pnlMain_pnlSetting_ctlEmail_txtItem_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlEmail_txtItem_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommu" & _
                        "nicationSetting_pnlMain_pnlSetting_ctlEmail_txtItem_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlEmailContent_btnSelect_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommu" & _
                        "nicationSetting_pnlMain_pnlSetting_ctlEmailContent_btnSelect_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlEmailContent_btnSelect_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommu" & _
                        "nicationSetting_pnlMain_pnlSetting_ctlEmailContent_btnSelect_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlEmailContent_btnUnSelect_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommu" & _
                        "nicationSetting_pnlMain_pnlSetting_ctlEmailContent_btnUnSelect_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlEmailContent_btnUnSelect_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommu" & _
                        "nicationSetting_pnlMain_pnlSetting_ctlEmailContent_btnUnSelect_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlEmailContent_lblData() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommu" & _
                        "nicationSetting_pnlMain_pnlSetting_ctlEmailContent_lblData", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlEmailContent_lblData_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommu" & _
                        "nicationSetting_pnlMain_pnlSetting_ctlEmailContent_lblData_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlEmailContent_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommu" & _
                        "nicationSetting_pnlMain_pnlSetting_ctlEmailContent_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlEmailContent_lblNumber() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommu" & _
                        "nicationSetting_pnlMain_pnlSetting_ctlEmailContent_lblNumber", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlEmailContent_lblNumber_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommu" & _
                        "nicationSetting_pnlMain_pnlSetting_ctlEmailContent_lblNumber_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlEmailContent_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommu" & _
                        "nicationSetting_pnlMain_pnlSetting_ctlEmailContent_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlEmailContent_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommu" & _
                        "nicationSetting_pnlMain_pnlSetting_ctlEmailContent_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlEmailTitle_btnBrowse_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommu" & _
                        "nicationSetting_pnlMain_pnlSetting_ctlEmailTitle_btnBrowse_AcsD", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlEmailTitle_btnSelect_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommu" & _
                        "nicationSetting_pnlMain_pnlSetting_ctlEmailTitle_btnSelect_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlEmailTitle_btnSelect_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommu" & _
                        "nicationSetting_pnlMain_pnlSetting_ctlEmailTitle_btnSelect_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlEmailTitle_btnUnSelect_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommu" & _
                        "nicationSetting_pnlMain_pnlSetting_ctlEmailTitle_btnUnSelect_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlEmailTitle_btnUnSelect_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommu" & _
                        "nicationSetting_pnlMain_pnlSetting_ctlEmailTitle_btnUnSelect_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlEmailTitle_lblData() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommu" & _
                        "nicationSetting_pnlMain_pnlSetting_ctlEmailTitle_lblData", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlEmailTitle_lblData_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommu" & _
                        "nicationSetting_pnlMain_pnlSetting_ctlEmailTitle_lblData_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlEmailTitle_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommu" & _
                        "nicationSetting_pnlMain_pnlSetting_ctlEmailTitle_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlEmailTitle_lblNumber() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommu" & _
                        "nicationSetting_pnlMain_pnlSetting_ctlEmailTitle_lblNumber", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlEmailTitle_lblNumber_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommu" & _
                        "nicationSetting_pnlMain_pnlSetting_ctlEmailTitle_lblNumber_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlEmailTitle_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommu" & _
                        "nicationSetting_pnlMain_pnlSetting_ctlEmailTitle_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlEmailTitle_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommu" & _
                        "nicationSetting_pnlMain_pnlSetting_ctlEmailTitle_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlFCode_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommu" & _
                        "nicationSetting_pnlMain_pnlSetting_ctlFCode_chkData_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlFCode_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommu" & _
                        "nicationSetting_pnlMain_pnlSetting_ctlFCode_chkData_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlFCode_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommu" & _
                        "nicationSetting_pnlMain_pnlSetting_ctlFCode_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlFCode_lblPWD_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommu" & _
                        "nicationSetting_pnlMain_pnlSetting_ctlFCode_lblPWD_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlFCode_lblPWD_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommu" & _
                        "nicationSetting_pnlMain_pnlSetting_ctlFCode_lblPWD_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlFCode_lblSUB_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommu" & _
                        "nicationSetting_pnlMain_pnlSetting_ctlFCode_lblSUB_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlFCode_lblSUB_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommu" & _
                        "nicationSetting_pnlMain_pnlSetting_ctlFCode_lblSUB_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlFCode_txtPWD_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommu" & _
                        "nicationSetting_pnlMain_pnlSetting_ctlFCode_txtPWD_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlFCode_txtPWD_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommu" & _
                        "nicationSetting_pnlMain_pnlSetting_ctlFCode_txtPWD_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlFCode_txtSUB_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommu" & _
                        "nicationSetting_pnlMain_pnlSetting_ctlFCode_txtSUB_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlFCode_txtSUB_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommu" & _
                        "nicationSetting_pnlMain_pnlSetting_ctlFCode_txtSUB_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlFileName_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommu" & _
                        "nicationSetting_pnlMain_pnlSetting_ctlFileName_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlFileName_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommu" & _
                        "nicationSetting_pnlMain_pnlSetting_ctlFileName_lblTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlFileName_lblTitle_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommu" & _
                        "nicationSetting_pnlMain_pnlSetting_ctlFileName_lblTitle_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlFileName_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommu" & _
                        "nicationSetting_pnlMain_pnlSetting_ctlFileName_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlFileName_txtData_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommu" & _
                        "nicationSetting_pnlMain_pnlSetting_ctlFileName_txtData_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlIdSend_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommu" & _
                        "nicationSetting_pnlMain_pnlSetting_ctlIdSend_chkData_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlIdSend_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommu" & _
                        "nicationSetting_pnlMain_pnlSetting_ctlIdSend_chkData_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlIdSend_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommu" & _
                        "nicationSetting_pnlMain_pnlSetting_ctlIdSend_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlOverSea_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommu" & _
                        "nicationSetting_pnlMain_pnlSetting_ctlOverSea_chkData_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlOverSea_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommu" & _
                        "nicationSetting_pnlMain_pnlSetting_ctlOverSea_chkData_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlOverSea_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommu" & _
                        "nicationSetting_pnlMain_pnlSetting_ctlOverSea_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlPassWord_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommu" & _
                        "nicationSetting_pnlMain_pnlSetting_ctlPassWord_chkData_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlPassWord_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommu" & _
                        "nicationSetting_pnlMain_pnlSetting_ctlPassWord_chkData_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommunicationSetting_pnlMain_pnlSetting_ctlPassWord_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_iOpPh20Plugin_GUI_Setting_Address_ProgramKey_Detail_FCommu" & _
                        "nicationSetting_pnlMain_pnlSetting_ctlPassWord_lblDetail", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
