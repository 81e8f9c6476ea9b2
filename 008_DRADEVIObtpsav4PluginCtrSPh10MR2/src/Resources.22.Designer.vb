Option Strict On
Option Explicit On


Namespace My.Resources

    Partial Module Resources

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblEntryAbbr() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMai" & _
                        "n_lblEntryAbbr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblEntryAbbr_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMai" & _
                        "n_lblEntryAbbr_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblEntryGroup() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMai" & _
                        "n_lblEntryGroup", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblEntryGroup_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMai" & _
                        "n_lblEntryGroup_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblEntryProgram() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMai" & _
                        "n_lblEntryProgram", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblEntryProgram_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMai" & _
                        "n_lblEntryProgram_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblErrorAbbr() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMai" & _
                        "n_lblErrorAbbr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblErrorAbbr_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMai" & _
                        "n_lblErrorAbbr_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblErrorGroup() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMai" & _
                        "n_lblErrorGroup", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblErrorGroup_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMai" & _
                        "n_lblErrorGroup_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblErrorProgram() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMai" & _
                        "n_lblErrorProgram", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblErrorProgram_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMai" & _
                        "n_lblErrorProgram_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblErrorTitleAbbr() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMai" & _
                        "n_lblErrorTitleAbbr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblErrorTitleAbbr_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMai" & _
                        "n_lblErrorTitleAbbr_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblErrorTitleGroup() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMai" & _
                        "n_lblErrorTitleGroup", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblErrorTitleGroup_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMai" & _
                        "n_lblErrorTitleGroup_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblErrorTitleProgram() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMai" & _
                        "n_lblErrorTitleProgram", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblErrorTitleProgram_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMai" & _
                        "n_lblErrorTitleProgram_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblIconAbbr() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMai" & _
                        "n_lblIconAbbr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblIconAbbr_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMai" & _
                        "n_lblIconAbbr_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblIconGroup() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMai" & _
                        "n_lblIconGroup", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblIconGroup_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMai" & _
                        "n_lblIconGroup_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblIconProgram() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMai" & _
                        "n_lblIconProgram", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblIconProgram_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMai" & _
                        "n_lblIconProgram_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblMaxAbbr() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMai" & _
                        "n_lblMaxAbbr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblMaxAbbr_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMai" & _
                        "n_lblMaxAbbr_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblMaxGroup() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMai" & _
                        "n_lblMaxGroup", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblMaxGroup_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMai" & _
                        "n_lblMaxGroup_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblMaxProgram() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMai" & _
                        "n_lblMaxProgram", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblMaxProgram_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMai" & _
                        "n_lblMaxProgram_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblSepAbbr() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMai" & _
                        "n_lblSepAbbr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblSepAbbr_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMai" & _
                        "n_lblSepAbbr_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblSepGroup() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMai" & _
                        "n_lblSepGroup", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblSepGroup_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMai" & _
                        "n_lblSepGroup_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblSepProgram() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMai" & _
                        "n_lblSepProgram", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblSepProgram_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMai" & _
                        "n_lblSepProgram_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblTitleAbbr() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMai" & _
                        "n_lblTitleAbbr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblTitleAbbr_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMai" & _
                        "n_lblTitleAbbr_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblTitleGroup() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMai" & _
                        "n_lblTitleGroup", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblTitleGroup_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMai" & _
                        "n_lblTitleGroup_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblTitleProgram() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMai" & _
                        "n_lblTitleProgram", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblTitleProgram_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMai" & _
                        "n_lblTitleProgram_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblUnitEntryAbbr() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMai" & _
                        "n_lblUnitEntryAbbr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblUnitEntryAbbr_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMai" & _
                        "n_lblUnitEntryAbbr_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblUnitEntryGroup() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMai" & _
                        "n_lblUnitEntryGroup", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblUnitEntryGroup_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMai" & _
                        "n_lblUnitEntryGroup_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblUnitEntryProgram() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMai" & _
                        "n_lblUnitEntryProgram", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblUnitEntryProgram_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMai" & _
                        "n_lblUnitEntryProgram_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblUnitErrorAbbr() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMai" & _
                        "n_lblUnitErrorAbbr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblUnitErrorAbbr_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMai" & _
                        "n_lblUnitErrorAbbr_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblUnitErrorGroup() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMai" & _
                        "n_lblUnitErrorGroup", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblUnitErrorGroup_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMai" & _
                        "n_lblUnitErrorGroup_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblUnitErrorProgram() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMai" & _
                        "n_lblUnitErrorProgram", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblUnitErrorProgram_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMai" & _
                        "n_lblUnitErrorProgram_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblUnitMaxAbbr() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMai" & _
                        "n_lblUnitMaxAbbr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblUnitMaxAbbr_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMai" & _
                        "n_lblUnitMaxAbbr_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblUnitMaxGroup() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMai" & _
                        "n_lblUnitMaxGroup", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblUnitMaxGroup_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMai" & _
                        "n_lblUnitMaxGroup_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblUnitMaxProgram() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMai" & _
                        "n_lblUnitMaxProgram", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMain_lblUnitMaxProgram_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpAddressInfo_grpMai" & _
                        "n_lblUnitMaxProgram_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpGroupSetting_MenuItem_0() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpGroupSetting_Menu" & _
                        "Item_0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpGroupSetting_MenuItem_1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpGroupSetting_Menu" & _
                        "Item_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpGroupSetting_MenuItem_2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrSPh10MR2Plugin_GUI_MdiChild_AddressSetting_MfpGroupSetting_Menu" & _
                        "Item_2", resourceCulture)
            End Get
        End Property

    End Module
End Namespace
