Option Strict On
Option Explicit On

Imports System

Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabAuthData_btnLoad_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFu"& _
                        "ncLimit_tabAuthData_btnLoad_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabAuthData_lblLoad() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFu"& _
                        "ncLimit_tabAuthData_lblLoad", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabAuthData_lblLoadResult() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFu"& _
                        "ncLimit_tabAuthData_lblLoadResult", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabBasicInformation() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFu"& _
                        "ncLimit_tabBasicInformation", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabBasicInformation_lblAddressManualInput() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFu"& _
                        "ncLimit_tabBasicInformation_lblAddressManualInput", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabBasicInformation_lblSetPerFunc() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFu"& _
                        "ncLimit_tabBasicInformation_lblSetPerFunc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabBasicInformation_lblSetPerFunc_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFu"& _
                        "ncLimit_tabBasicInformation_lblSetPerFunc_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabCounterLimit() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFu"& _
                        "ncLimit_tabCounterLimit", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_chkClearCounter_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFu"& _
                        "ncLimit_tabCounterLimit_ctlLimit_chkClearCounter_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_chkClearCounter_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFu"& _
                        "ncLimit_tabCounterLimit_ctlLimit_chkClearCounter_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_chkEdit_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFu"& _
                        "ncLimit_tabCounterLimit_ctlLimit_chkEdit_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_chkEdit_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFu"& _
                        "ncLimit_tabCounterLimit_ctlLimit_chkEdit_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_ctlBw_chkSetting_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFu"& _
                        "ncLimit_tabCounterLimit_ctlLimit_ctlBw_chkSetting_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_ctlBw_chkSetting_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFu"& _
                        "ncLimit_tabCounterLimit_ctlLimit_ctlBw_chkSetting_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_ctlBw_lblCounterValue() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFu"& _
                        "ncLimit_tabCounterLimit_ctlLimit_ctlBw_lblCounterValue", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_ctlBw_lblCounterValue_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFu"& _
                        "ncLimit_tabCounterLimit_ctlLimit_ctlBw_lblCounterValue_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_ctlBw_lblLimitValue() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFu"& _
                        "ncLimit_tabCounterLimit_ctlLimit_ctlBw_lblLimitValue", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_ctlBw_lblLimitValue_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFu"& _
                        "ncLimit_tabCounterLimit_ctlLimit_ctlBw_lblLimitValue_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_ctlBw_lblMaxValue() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFu"& _
                        "ncLimit_tabCounterLimit_ctlLimit_ctlBw_lblMaxValue", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_ctlBw_lblMaxValue_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFu"& _
                        "ncLimit_tabCounterLimit_ctlLimit_ctlBw_lblMaxValue_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_ctlBw_lblName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFu"& _
                        "ncLimit_tabCounterLimit_ctlLimit_ctlBw_lblName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_ctlBw_lblName_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFu"& _
                        "ncLimit_tabCounterLimit_ctlLimit_ctlBw_lblName_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_ctlColor_chkSetting_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFu"& _
                        "ncLimit_tabCounterLimit_ctlLimit_ctlColor_chkSetting_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_ctlColor_chkSetting_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFu"& _
                        "ncLimit_tabCounterLimit_ctlLimit_ctlColor_chkSetting_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_ctlColor_lblCounterValue() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFu"& _
                        "ncLimit_tabCounterLimit_ctlLimit_ctlColor_lblCounterValue", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_ctlColor_lblCounterValue_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFu"& _
                        "ncLimit_tabCounterLimit_ctlLimit_ctlColor_lblCounterValue_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_ctlColor_lblLimitValue() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFu"& _
                        "ncLimit_tabCounterLimit_ctlLimit_ctlColor_lblLimitValue", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_ctlColor_lblLimitValue_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFu"& _
                        "ncLimit_tabCounterLimit_ctlLimit_ctlColor_lblLimitValue_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_ctlColor_lblMaxValue() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFu"& _
                        "ncLimit_tabCounterLimit_ctlLimit_ctlColor_lblMaxValue", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_ctlColor_lblMaxValue_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFu"& _
                        "ncLimit_tabCounterLimit_ctlLimit_ctlColor_lblMaxValue_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_ctlColor_lblName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFu"& _
                        "ncLimit_tabCounterLimit_ctlLimit_ctlColor_lblName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_ctlColor_lblName_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFu"& _
                        "ncLimit_tabCounterLimit_ctlLimit_ctlColor_lblName_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_ctlTotal_chkSetting_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFu"& _
                        "ncLimit_tabCounterLimit_ctlLimit_ctlTotal_chkSetting_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_ctlTotal_chkSetting_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFu"& _
                        "ncLimit_tabCounterLimit_ctlLimit_ctlTotal_chkSetting_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_ctlTotal_lblCounterValue() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFu"& _
                        "ncLimit_tabCounterLimit_ctlLimit_ctlTotal_lblCounterValue", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_ctlTotal_lblCounterValue_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFu"& _
                        "ncLimit_tabCounterLimit_ctlLimit_ctlTotal_lblCounterValue_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_ctlTotal_lblLimitValue() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFu"& _
                        "ncLimit_tabCounterLimit_ctlLimit_ctlTotal_lblLimitValue", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_ctlTotal_lblLimitValue_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFu"& _
                        "ncLimit_tabCounterLimit_ctlLimit_ctlTotal_lblLimitValue_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_ctlTotal_lblMaxValue() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFu"& _
                        "ncLimit_tabCounterLimit_ctlLimit_ctlTotal_lblMaxValue", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_ctlTotal_lblMaxValue_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFu"& _
                        "ncLimit_tabCounterLimit_ctlLimit_ctlTotal_lblMaxValue_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_ctlTotal_lblName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFu"& _
                        "ncLimit_tabCounterLimit_ctlLimit_ctlTotal_lblName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_ctlTotal_lblName_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFu"& _
                        "ncLimit_tabCounterLimit_ctlLimit_ctlTotal_lblName_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_lblCounterValue() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFu"& _
                        "ncLimit_tabCounterLimit_ctlLimit_lblCounterValue", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_lblCounterValue_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFu"& _
                        "ncLimit_tabCounterLimit_ctlLimit_lblCounterValue_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_lblCurrentMaxValue() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFu"& _
                        "ncLimit_tabCounterLimit_ctlLimit_lblCurrentMaxValue", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_lblCurrentMaxValue_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFu"& _
                        "ncLimit_tabCounterLimit_ctlLimit_lblCurrentMaxValue_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_lblMaxValue() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFu"& _
                        "ncLimit_tabCounterLimit_ctlLimit_lblMaxValue", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabCounterLimit_ctlLimit_lblMaxValue_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFu"& _
                        "ncLimit_tabCounterLimit_ctlLimit_lblMaxValue_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabCustomPattern() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFu"& _
                        "ncLimit_tabCustomPattern", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabCustomPattern_grpCustomPattern() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFu"& _
                        "ncLimit_tabCustomPattern_grpCustomPattern", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabCustomPattern_grpCustomPattern_chkCopyCustomPatternEnable() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFu"& _
                        "ncLimit_tabCustomPattern_grpCustomPattern_chkCopyCustomPatternEnable", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabCustomPattern_grpCustomPattern_chkCopyCustomPatternEnable_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFu"& _
                        "ncLimit_tabCustomPattern_grpCustomPattern_chkCopyCustomPatternEnable_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabCustomPattern_grpCustomPattern_cmbCopyCustomPattern_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFu"& _
                        "ncLimit_tabCustomPattern_grpCustomPattern_cmbCopyCustomPattern_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabCustomPattern_grpCustomPattern_lblCopyCustomPattern() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFu"& _
                        "ncLimit_tabCustomPattern_grpCustomPattern_lblCopyCustomPattern", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabCustomPattern_grpCustomPattern_lblCopyCustomPattern_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFu"& _
                        "ncLimit_tabCustomPattern_grpCustomPattern_lblCopyCustomPattern_ToolTip", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFuncLimit_tabCustomPattern_grpScanCustomPattern() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_DenebRENNEVOPh10Plugin_GUI_Setting_Authentication_User_FEdit_tbFu"& _
                        "ncLimit_tabCustomPattern_grpScanCustomPattern", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
