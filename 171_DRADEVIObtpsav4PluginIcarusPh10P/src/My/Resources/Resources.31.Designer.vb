Namespace My.Resources

    Friend Module Resources


        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpAppSetting_pnlMode_lblName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpAppSetting_" &
                        "pnlMode_lblName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpBoxSetting_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpBoxSetting_" &
                        "lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpBoxSetting_pnlDetail_grpSetting_ctlBoxScanToUsb_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpBoxSetting_" &
                        "pnlDetail_grpSetting_ctlBoxScanToUsb_chkData_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpBoxSetting_pnlDetail_grpSetting_ctlBoxScanToUsb_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpBoxSetting_" &
                        "pnlDetail_grpSetting_ctlBoxScanToUsb_chkData_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpBoxSetting_pnlDetail_grpSetting_ctlBoxScanToUsb_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpBoxSetting_" &
                        "pnlDetail_grpSetting_ctlBoxScanToUsb_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpBoxSetting_pnlDetail_grpSetting_ctlUsbPrint_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpBoxSetting_" &
                        "pnlDetail_grpSetting_ctlUsbPrint_chkData_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpBoxSetting_pnlDetail_grpSetting_ctlUsbPrint_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpBoxSetting_" &
                        "pnlDetail_grpSetting_ctlUsbPrint_chkData_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpBoxSetting_pnlDetail_grpSetting_ctlUsbPrint_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpBoxSetting_" &
                        "pnlDetail_grpSetting_ctlUsbPrint_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpBoxSetting_pnlDetail_grpSetting_ctlUsbToBox_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpBoxSetting_" &
                        "pnlDetail_grpSetting_ctlUsbToBox_chkData_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpBoxSetting_pnlDetail_grpSetting_ctlUsbToBox_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpBoxSetting_" &
                        "pnlDetail_grpSetting_ctlUsbToBox_chkData_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpBoxSetting_pnlDetail_grpSetting_ctlUsbToBox_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpBoxSetting_" &
                        "pnlDetail_grpSetting_ctlUsbToBox_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpBoxSetting_pnlDetail_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpBoxSetting_" &
                        "pnlDetail_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpBoxSetting_pnlMode_lblName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpBoxSetting_" &
                        "pnlMode_lblName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpExtencionServerInfo_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpExtencionSer" &
                        "verInfo_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpExtencionServerInfo_pnlMode_lblName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpExtencionSer" &
                        "verInfo_pnlMode_lblName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_l" &
                        "blTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_l" &
                        "blTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_p" &
                        "nlDetail_grpSetting", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlAnsweringDevice_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_p" &
                        "nlDetail_grpSetting_ctlAnsweringDevice_chkData_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlAnsweringDevice_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_p" &
                        "nlDetail_grpSetting_ctlAnsweringDevice_chkData_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlAnsweringDevice_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_p" &
                        "nlDetail_grpSetting_ctlAnsweringDevice_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlAutoCircuitChange_chkOnOff_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_p" &
                        "nlDetail_grpSetting_ctlAutoCircuitChange_chkOnOff_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlAutoCircuitChange_chkOnOff_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_p" &
                        "nlDetail_grpSetting_ctlAutoCircuitChange_chkOnOff_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlAutoCircuitChange_chkSound_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_p" &
                        "nlDetail_grpSetting_ctlAutoCircuitChange_chkSound_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlAutoCircuitChange_chkSound_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_p" &
                        "nlDetail_grpSetting_ctlAutoCircuitChange_chkSound_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlAutoCircuitChange_chkTelFaxVoiceCheck_Ace() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_p" &
                        "nlDetail_grpSetting_ctlAutoCircuitChange_chkTelFaxVoiceCheck_Ace", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlAutoCircuitChange_lblCallTime_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_p" &
                        "nlDetail_grpSetting_ctlAutoCircuitChange_lblCallTime_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlAutoCircuitChange_lblCallTime_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_p" &
                        "nlDetail_grpSetting_ctlAutoCircuitChange_lblCallTime_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlAutoCircuitChange_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_p" &
                        "nlDetail_grpSetting_ctlAutoCircuitChange_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlDialType_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_p" &
                        "nlDetail_grpSetting_ctlDialType_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlDialType_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_p" &
                        "nlDetail_grpSetting_ctlDialType_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlDialType_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_p" &
                        "nlDetail_grpSetting_ctlDialType_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlExternalPhoneSeparation_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_p" &
                        "nlDetail_grpSetting_ctlExternalPhoneSeparation_chkData_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlExternalPhoneSeparation_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_p" &
                        "nlDetail_grpSetting_ctlExternalPhoneSeparation_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlFaxID_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_p" &
                        "nlDetail_grpSetting_ctlFaxID_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlFaxID_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_p" &
                        "nlDetail_grpSetting_ctlFaxID_lblTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlFaxID_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_p" &
                        "nlDetail_grpSetting_ctlFaxID_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlFaxID_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_p" &
                        "nlDetail_grpSetting_ctlFaxID_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlFaxID_lblTitle_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_p" &
                        "nlDetail_grpSetting_ctlFaxID_lblTitle_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlFaxID_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_p" &
                        "nlDetail_grpSetting_ctlFaxID_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlFaxID_txtData_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_p" &
                        "nlDetail_grpSetting_ctlFaxID_txtData_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlFaxIdName_btnDefault_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_p" &
                        "nlDetail_grpSetting_ctlFaxIdName_btnDefault_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlFaxIdName_btnDefault_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_p" &
                        "nlDetail_grpSetting_ctlFaxIdName_btnDefault_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlFaxIdName_btnDelete_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_p" &
                        "nlDetail_grpSetting_ctlFaxIdName_btnDelete_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlFaxIdName_btnDelete_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_p" &
                        "nlDetail_grpSetting_ctlFaxIdName_btnDelete_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlFaxIdName_btnEdit_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_p" &
                        "nlDetail_grpSetting_ctlFaxIdName_btnEdit_AcsD", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlFaxIdName_btnEdit_AcsD_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_p" &
                        "nlDetail_grpSetting_ctlFaxIdName_btnEdit_AcsD_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlFaxIdName_ctmDefault_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_p" &
                        "nlDetail_grpSetting_ctlFaxIdName_ctmDefault_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlFaxIdName_ctmEdit_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_p" &
                        "nlDetail_grpSetting_ctlFaxIdName_ctmEdit_AcsD", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlFaxIdName_ctmRemove() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_p" &
                        "nlDetail_grpSetting_ctlFaxIdName_ctmRemove", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlFaxIdName_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_p" &
                        "nlDetail_grpSetting_ctlFaxIdName_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlFaxIdName_lblTextDefault() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_p" &
                        "nlDetail_grpSetting_ctlFaxIdName_lblTextDefault", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlFaxIdName_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_p" &
                        "nlDetail_grpSetting_ctlFaxIdName_lblTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlFaxIdName_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_p" &
                        "nlDetail_grpSetting_ctlFaxIdName_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlFaxIdName_lblTitle_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_p" &
                        "nlDetail_grpSetting_ctlFaxIdName_lblTitle_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlFaxIdName_lblTitle_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_p" &
                        "nlDetail_grpSetting_ctlFaxIdName_lblTitle_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_pnlDetail_grpSetting_ctlFaxIdName_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IcarusPh10Plugin_GUI_MdiChild_AdminSetting_MfpFaxSetting_p" &
                        "nlDetail_grpSetting_ctlFaxIdName_txtData_lblSupplement", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
