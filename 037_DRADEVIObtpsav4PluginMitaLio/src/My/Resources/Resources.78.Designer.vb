Option Strict On
Option Explicit On

Imports System

Namespace My.Resources

    Partial Friend Module Resources

        '''<summary>
        '''  プロパティ DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Address.ProgramKey.Detail.FScanSetting.pnlMain.pnlSetting.ctlSpecial.R1.rdoData1_Acs.ToolTip のローカライズ
        '''  された文字列を検索します.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlSpecial_R1_rdoData1_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_Detail_FS"& _ 
                        "canSetting_pnlMain_pnlSetting_ctlSpecial_R1_rdoData1_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  プロパティ DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Address.ProgramKey.Detail.FScanSetting.pnlMain.pnlSetting.ctlSpecial.R1.rdoData2_Acs のローカライズ
        '''  された文字列を検索します.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlSpecial_R1_rdoData2_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlSpecial_R1_rdoData2_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  プロパティ DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Address.ProgramKey.Detail.FScanSetting.pnlMain.pnlSetting.ctlSpecial.R1.rdoData2_Acs.ToolTip のローカライズ
        '''  された文字列を検索します.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlSpecial_R1_rdoData2_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlSpecial_R1_rdoData2_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  プロパティ DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Address.ProgramKey.Detail.FScanSetting.pnlMain.pnlSetting.ctlSpecial.rdoData1_Acs のローカライズ
        '''  された文字列を検索します.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlSpecial_rdoData1_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlSpecial_rdoData1_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  プロパティ DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Address.ProgramKey.Detail.FScanSetting.pnlMain.pnlSetting.ctlSpecial.rdoData1_Acs.ToolTip のローカライズ
        '''  された文字列を検索します.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlSpecial_rdoData1_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlSpecial_rdoData1_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  プロパティ DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Address.ProgramKey.Detail.FScanSetting.pnlMain.pnlSetting.ctlSpecial.rdoData2_Acs のローカライズ
        '''  された文字列を検索します.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlSpecial_rdoData2_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlSpecial_rdoData2_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  プロパティ DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Address.ProgramKey.Detail.FScanSetting.pnlMain.pnlSetting.ctlSpecial.rdoData2_Acs.ToolTip のローカライズ
        '''  された文字列を検索します.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlSpecial_rdoData2_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlSpecial_rdoData2_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  プロパティ DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Address.ProgramKey.Detail.FScanSetting.pnlMain.pnlSetting.ctlStamp.chkData_Acs のローカライズ
        '''  された文字列を検索します.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlStamp_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlStamp_chkData_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  プロパティ DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Address.ProgramKey.Detail.FScanSetting.pnlMain.pnlSetting.ctlStamp.chkData_Acs.ToolTip のローカライズ
        '''  された文字列を検索します.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlStamp_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlStamp_chkData_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  プロパティ DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Address.ProgramKey.Detail.FScanSetting.pnlMain.pnlSetting.ctlStamp.lblDetail のローカライズ
        '''  された文字列を検索します.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlStamp_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlStamp_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  プロパティ DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Address.ProgramKey.Detail.FScanSetting.pnlMain.pnlSetting.ctlStampComposit.lblDetail のローカライズ
        '''  された文字列を検索します.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlStampComposit_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlStampComposit_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  プロパティ DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Address.ProgramKey.Detail.FScanSetting.pnlMain.pnlSetting.ctlStampComposit.lblTitle_Acs のローカライズ
        '''  された文字列を検索します.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlStampComposit_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlStampComposit_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  プロパティ DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Address.ProgramKey.Detail.FScanSetting.pnlMain.pnlSetting.ctlThick.chkData_Acs のローカライズ
        '''  された文字列を検索します.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlThick_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlThick_chkData_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  プロパティ DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Address.ProgramKey.Detail.FScanSetting.pnlMain.pnlSetting.ctlThick.chkData_Acs.ToolTip のローカライズ
        '''  された文字列を検索します.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlThick_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlThick_chkData_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  プロパティ DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Address.ProgramKey.Detail.FScanSetting.pnlMain.pnlSetting.ctlThick.lblDetail のローカライズ
        '''  された文字列を検索します.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlThick_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlThick_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  プロパティ DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Address.ProgramKey.Detail.FScanSetting.pnlMain.pnlSetting.ctlTwoInOne.chkData_Acs のローカライズ
        '''  された文字列を検索します.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlTwoInOne_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlTwoInOne_chkData_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  プロパティ DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Address.ProgramKey.Detail.FScanSetting.pnlMain.pnlSetting.ctlTwoInOne.lblDetail のローカライズ
        '''  された文字列を検索します.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlTwoInOne_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlTwoInOne_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  プロパティ DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Address.ProgramKey.Detail.FScanSetting.pnlMain.pnlSetting.ctlWithPrint.chkData_Acs のローカライズ
        '''  された文字列を検索します.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlWithPrint_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlWithPrint_chkData_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  プロパティ DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Address.ProgramKey.Detail.FScanSetting.pnlMain.pnlSetting.ctlWithPrint.chkData_Acs.ToolTip のローカライズ
        '''  された文字列を検索します.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlWithPrint_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlWithPrint_chkData_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  プロパティ DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Address.ProgramKey.Detail.FScanSetting.pnlMain.pnlSetting.ctlWithPrint.lblDetail のローカライズ
        '''  された文字列を検索します.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlWithPrint_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlWithPrint_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  プロパティ DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Address.ProgramKey.Detail.FScanSetting.pnlMain.pnlSetting.ctlZoom.chkData_Acs のローカライズ
        '''  された文字列を検索します.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlZoom_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlZoom_chkData_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  プロパティ DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Address.ProgramKey.Detail.FScanSetting.pnlMain.pnlSetting.ctlZoom.chkData_Acs.ToolTip のローカライズ
        '''  された文字列を検索します.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlZoom_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlZoom_chkData_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  プロパティ DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Address.ProgramKey.Detail.FScanSetting.pnlMain.pnlSetting.ctlZoom.lblDetail のローカライズ
        '''  された文字列を検索します.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlZoom_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlZoom_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  プロパティ DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Address.ProgramKey.Detail.FScanSetting.pnlMain.pnlSetting.ctlZoom.lblXDetail のローカライズ
        '''  された文字列を検索します.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlZoom_lblXDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlZoom_lblXDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  プロパティ DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Address.ProgramKey.Detail.FScanSetting.pnlMain.pnlSetting.ctlZoom.lblXFloat_Acs のローカライズ
        '''  された文字列を検索します.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlZoom_lblXFloat_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlZoom_lblXFloat_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  プロパティ DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Address.ProgramKey.Detail.FScanSetting.pnlMain.pnlSetting.ctlZoom.lblXFloat_Acs.ToolTip のローカライズ
        '''  された文字列を検索します.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlZoom_lblXFloat_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlZoom_lblXFloat_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  プロパティ DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Address.ProgramKey.Detail.FScanSetting.pnlMain.pnlSetting.ctlZoom.lblYDetail のローカライズ
        '''  された文字列を検索します.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlZoom_lblYDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlZoom_lblYDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  プロパティ DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Address.ProgramKey.Detail.FScanSetting.pnlMain.pnlSetting.ctlZoom.lblYFloat_Acs のローカライズ
        '''  された文字列を検索します.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlZoom_lblYFloat_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlZoom_lblYFloat_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  プロパティ DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Address.ProgramKey.Detail.FScanSetting.pnlMain.pnlSetting.ctlZoom.lblYFloat_Acs.ToolTip のローカライズ
        '''  された文字列を検索します.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlZoom_lblYFloat_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlZoom_lblYFloat_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  プロパティ DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Address.ProgramKey.Detail.FScanSetting.pnlMain.pnlSetting.ctlZoom.txtX.lblSupplement のローカライズ
        '''  された文字列を検索します.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlZoom_txtX_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlZoom_txtX_lblSupplement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  プロパティ DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Address.ProgramKey.Detail.FScanSetting.pnlMain.pnlSetting.ctlZoom.txtX.lblSupplement.ToolTip のローカライズ
        '''  された文字列を検索します.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlZoom_txtX_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlZoom_txtX_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  プロパティ DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Address.ProgramKey.Detail.FScanSetting.pnlMain.pnlSetting.ctlZoom.txtY.lblSupplement のローカライズ
        '''  された文字列を検索します.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlZoom_txtY_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlZoom_txtY_lblSupplement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  プロパティ DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Address.ProgramKey.Detail.FScanSetting.pnlMain.pnlSetting.ctlZoom.txtY.lblSupplement.ToolTip のローカライズ
        '''  された文字列を検索します.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlZoom_txtY_lblSupplement_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_pnlSetting_ctlZoom_txtY_lblSupplement_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  プロパティ DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Address.ProgramKey.Detail.FScanSetting.pnlMain.txtCombiErrorList のローカライズ
        '''  された文字列を検索します.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_txtCombiErrorList() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_Detail_FScanSetting_pnlMain_txtCombiErrorList", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  プロパティ DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Address.ProgramKey.FSelectMode のローカライズ
        '''  された文字列を検索します.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSelectMode() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSelectMod"& _ 
                        "e", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  プロパティ DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Address.ProgramKey.FSelectMode.btnCancel のローカライズ
        '''  された文字列を検索します.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSelectMode_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSelectMod"& _ 
                        "e_btnCancel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  プロパティ DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Address.ProgramKey.FSelectMode.btnCancel.ToolTip のロー
        '''  カライズされた文字列を検索します.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSelectMode_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSelectMod"& _ 
                        "e_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  プロパティ DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Address.ProgramKey.FSelectMode.btnOK のローカライズされ
        '''  た文字列を検索します.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSelectMode_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSelectMod"& _ 
                        "e_btnOK", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  プロパティ DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Address.ProgramKey.FSelectMode.btnOK.ToolTip のローカライ
        '''  ズされた文字列を検索します.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSelectMode_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSelectMod"& _ 
                        "e_btnOK_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  プロパティ DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Address.ProgramKey.FSelectMode.grpSendGroup のローカライ
        '''  ズされた文字列を検索します.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSelectMode_grpSendGroup() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSelectMod"& _ 
                        "e_grpSendGroup", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  プロパティ DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Address.ProgramKey.FSelectMode.grpSendGroup.ctlSendGroup.
        '''  rdoFaxGroup_Acs のローカライズされた文字列を検索します.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSelectMode_grpSendGroup_ctlSendGroup_rdoFaxGroup_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSelectMod"& _ 
                        "e_grpSendGroup_ctlSendGroup_rdoFaxGroup_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  プロパティ DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Address.ProgramKey.FSelectMode.grpSendGroup.ctlSendGroup.
        '''  rdoFaxGroup_Acs.ToolTip のローカライズされた文字列を検索します.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSelectMode_grpSendGroup_ctlSendGroup_rdoFaxGroup_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSelectMod"& _ 
                        "e_grpSendGroup_ctlSendGroup_rdoFaxGroup_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  プロパティ DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Address.ProgramKey.FSelectMode.grpSendGroup.ctlSendGroup.
        '''  rdoScanGroup_Acs のローカライズされた文字列を検索します.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSelectMode_grpSendGroup_ctlSendGroup_rdoScanGroup_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSelectMod"& _ 
                        "e_grpSendGroup_ctlSendGroup_rdoScanGroup_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  プロパティ DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Address.ProgramKey.FSelectMode.grpSendGroup.ctlSendGroup.
        '''  rdoScanGroup_Acs.ToolTip のローカライズされた文字列を検索します.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSelectMode_grpSendGroup_ctlSendGroup_rdoScanGroup_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSelectMod"& _ 
                        "e_grpSendGroup_ctlSendGroup_rdoScanGroup_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  プロパティ DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Address.ProgramKey.FSelectMode.grpSendMode のローカライ
        '''  ズされた文字列を検索します.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSelectMode_grpSendMode() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSelectMod"& _ 
                        "e_grpSendMode", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  プロパティ DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Address.ProgramKey.FSelectMode.grpSendMode.ctlSendMode.rd
        '''  oBox_Acs のローカライズされた文字列を検索します.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSelectMode_grpSendMode_ctlSendMode_rdoBox_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSelectMod"& _ 
                        "e_grpSendMode_ctlSendMode_rdoBox_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  プロパティ DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Address.ProgramKey.FSelectMode.grpSendMode.ctlSendMode.rd
        '''  oBox_Acs.ToolTip のローカライズされた文字列を検索します.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSelectMode_grpSendMode_ctlSendMode_rdoBox_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSelectMod"& _ 
                        "e_grpSendMode_ctlSendMode_rdoBox_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  プロパティ DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Address.ProgramKey.FSelectMode.grpSendMode.ctlSendMode.rd
        '''  oBoxFax_Acs のローカライズされた文字列を検索します.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSelectMode_grpSendMode_ctlSendMode_rdoBoxFax_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSelectMod"& _ 
                        "e_grpSendMode_ctlSendMode_rdoBoxFax_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  プロパティ DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Address.ProgramKey.FSelectMode.grpSendMode.ctlSendMode.rd
        '''  oBoxFax_Acs.ToolTip のローカライズされた文字列を検索します.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSelectMode_grpSendMode_ctlSendMode_rdoBoxFax_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSelectMod"& _ 
                        "e_grpSendMode_ctlSendMode_rdoBoxFax_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  プロパティ DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Address.ProgramKey.FSelectMode.grpSendMode.ctlSendMode.rd
        '''  oEmail_Acs のローカライズされた文字列を検索します.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSelectMode_grpSendMode_ctlSendMode_rdoEmail_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSelectMod"& _ 
                        "e_grpSendMode_ctlSendMode_rdoEmail_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  プロパティ DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Address.ProgramKey.FSelectMode.grpSendMode.ctlSendMode.rd
        '''  oEmail_Acs.ToolTip のローカライズされた文字列を検索します.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSelectMode_grpSendMode_ctlSendMode_rdoEmail_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSelectMod"& _ 
                        "e_grpSendMode_ctlSendMode_rdoEmail_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  プロパティ DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Address.ProgramKey.FSelectMode.grpSendMode.ctlSendMode.rd
        '''  oFax_Acs のローカライズされた文字列を検索します.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSelectMode_grpSendMode_ctlSendMode_rdoFax_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSelectMod"& _ 
                        "e_grpSendMode_ctlSendMode_rdoFax_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  プロパティ DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Address.ProgramKey.FSelectMode.grpSendMode.ctlSendMode.rd
        '''  oFax_Acs.ToolTip のローカライズされた文字列を検索します.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSelectMode_grpSendMode_ctlSendMode_rdoFax_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSelectMod"& _ 
                        "e_grpSendMode_ctlSendMode_rdoFax_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  プロパティ DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Address.ProgramKey.FSelectMode.grpSendMode.ctlSendMode.rd
        '''  oFtp_Acs のローカライズされた文字列を検索します.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSelectMode_grpSendMode_ctlSendMode_rdoFtp_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSelectMod"& _ 
                        "e_grpSendMode_ctlSendMode_rdoFtp_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  プロパティ DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Address.ProgramKey.FSelectMode.grpSendMode.ctlSendMode.rd
        '''  oFtp_Acs.ToolTip のローカライズされた文字列を検索します.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSelectMode_grpSendMode_ctlSendMode_rdoFtp_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSelectMod"& _ 
                        "e_grpSendMode_ctlSendMode_rdoFtp_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  プロパティ DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Address.ProgramKey.FSelectMode.grpSendMode.ctlSendMode.rd
        '''  oGroup_Acs のローカライズされた文字列を検索します.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSelectMode_grpSendMode_ctlSendMode_rdoGroup_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSelectMod"& _ 
                        "e_grpSendMode_ctlSendMode_rdoGroup_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  プロパティ DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Address.ProgramKey.FSelectMode.grpSendMode.ctlSendMode.rd
        '''  oGroup_Acs.ToolTip のローカライズされた文字列を検索します.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSelectMode_grpSendMode_ctlSendMode_rdoGroup_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSelectMod"& _ 
                        "e_grpSendMode_ctlSendMode_rdoGroup_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  プロパティ DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Address.ProgramKey.FSelectMode.grpSendMode.ctlSendMode.rd
        '''  oIfax_Acs のローカライズされた文字列を検索します.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSelectMode_grpSendMode_ctlSendMode_rdoIfax_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSelectMod"& _ 
                        "e_grpSendMode_ctlSendMode_rdoIfax_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  プロパティ DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.Setting.Address.ProgramKey.FSelectMode.grpSendMode.ctlSendMode.rd
        '''  oIfax_Acs.ToolTip のローカライズされた文字列を検索します.
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSelectMode_grpSendMode_ctlSendMode_rdoIfax_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_MitaLio_GUI_Setting_Address_ProgramKey_FSelectMod"& _ 
                        "e_grpSendMode_ctlSendMode_rdoIfax_Acs_ToolTip", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
