Option Strict On
Option Explicit On

Namespace My.Resources
    
    Partial Friend Module Resources
        
        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Common.FIconSelect.pnlButtons.No.btnCancel.ToolTip に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FIconSelect_pnlButtons_No_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FIconSelect_pnlButtons_No_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Common.FIconSelect.pnlButtons.No.btnOK に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FIconSelect_pnlButtons_No_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FIconSelect_pnlButtons_No_btnOK", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Common.FIconSelect.pnlButtons.No.btnOK.ToolTip に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FIconSelect_pnlButtons_No_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FIconSelect_pnlButtons_No_btnOK_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Common.FIconSelect.pnlButtons.No.lnkHelp に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FIconSelect_pnlButtons_No_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FIconSelect_pnlButtons_No_lnkHelp", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Common.FIconSelect.pnlButtons.No.lnkHelp.ToolTip に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FIconSelect_pnlButtons_No_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FIconSelect_pnlButtons_No_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Common.FIconSelect.pnlDetail.lblName に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FIconSelect_pnlDetail_lblName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FIconSelect_pnlDetail_lblName", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Common.FListColumnSetting に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FListColumnSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FListColumnSetting", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Common.FListColumnSetting.btnCancel に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FListColumnSetting_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FListColumnSetting_btnCancel", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Common.FListColumnSetting.btnCancel.ToolTip に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FListColumnSetting_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FListColumnSetting_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Common.FListColumnSetting.btnDown に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FListColumnSetting_btnDown() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FListColumnSetting_btnDown", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Common.FListColumnSetting.btnDown.ToolTip に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FListColumnSetting_btnDown_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FListColumnSetting_btnDown_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Common.FListColumnSetting.btnOK に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FListColumnSetting_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FListColumnSetting_btnOK", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Common.FListColumnSetting.btnOK.ToolTip に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FListColumnSetting_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FListColumnSetting_btnOK_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Common.FListColumnSetting.btnSet に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FListColumnSetting_btnSet() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FListColumnSetting_btnSet", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Common.FListColumnSetting.btnSet.ToolTip に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FListColumnSetting_btnSet_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FListColumnSetting_btnSet_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Common.FListColumnSetting.btnUnset に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FListColumnSetting_btnUnset() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FListColumnSetting_btnUnset", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Common.FListColumnSetting.btnUnset.ToolTip に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FListColumnSetting_btnUnset_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FListColumnSetting_btnUnset_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Common.FListColumnSetting.btnUp に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FListColumnSetting_btnUp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FListColumnSetting_btnUp", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Common.FListColumnSetting.btnUp.ToolTip に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FListColumnSetting_btnUp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FListColumnSetting_btnUp_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Common.FListColumnSetting.Label1 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FListColumnSetting_Label1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FListColumnSetting_Label1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Common.FListColumnSetting.Label1.ToolTip に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FListColumnSetting_Label1_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FListColumnSetting_Label1_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Common.FListColumnSetting.lnkHelp に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FListColumnSetting_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FListColumnSetting_lnkHelp", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Common.FListColumnSetting.lnkHelp.ToolTip に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FListColumnSetting_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FListColumnSetting_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Common.FMsgBoxWithLog.btnOK に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FMsgBoxWithLog_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FMsgBoxWithLog_btnOK", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Common.FMsgBoxWithLog.btnShowLog に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FMsgBoxWithLog_btnShowLog() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FMsgBoxWithLog_btnShowLog", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Common.FMsgBoxWithLog.LinkShowlog に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FMsgBoxWithLog_LinkShowlog() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FMsgBoxWithLog_LinkShowlog", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Common.FWhichIconOrPic に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FWhichIconOrPic() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FWhichIconOrPic", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Common.FWhichIconOrPic.lblSetImage に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FWhichIconOrPic_lblSetImage() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FWhichIconOrPic_lblSetImage", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Common.FWhichIconOrPic.pnlButtons.No.btnCancel に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FWhichIconOrPic_pnlButtons_No_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FWhichIconOrPic_pnlButtons_No_btnCancel", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Common.FWhichIconOrPic.pnlButtons.No.btnCancel.ToolTip に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FWhichIconOrPic_pnlButtons_No_btnCancel_ToolTip() _
                    As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FWhichIconOrPic_pnlButtons_No_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Common.FWhichIconOrPic.pnlButtons.No.btnOK に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FWhichIconOrPic_pnlButtons_No_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FWhichIconOrPic_pnlButtons_No_btnOK", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Common.FWhichIconOrPic.pnlButtons.No.btnOK.ToolTip に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FWhichIconOrPic_pnlButtons_No_btnOK_ToolTip() As  _
                String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FWhichIconOrPic_pnlButtons_No_btnOK_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Common.FWhichIconOrPic.pnlButtons.No.lnkHelp に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FWhichIconOrPic_pnlButtons_No_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FWhichIconOrPic_pnlButtons_No_lnkHelp", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Common.FWhichIconOrPic.pnlButtons.No.lnkHelp.ToolTip に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FWhichIconOrPic_pnlButtons_No_lnkHelp_ToolTip() _
                    As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FWhichIconOrPic_pnlButtons_No_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Common.FWhichIconOrPic.pnlIcon.btnIconSet_AcsD に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FWhichIconOrPic_pnlIcon_btnIconSet_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FWhichIconOrPic_pnlIcon_btnIconSet_AcsD", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Common.FWhichIconOrPic.pnlIcon.btnIconSet_AcsD.ToolTip に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FWhichIconOrPic_pnlIcon_btnIconSet_AcsD_ToolTip() _
                    As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FWhichIconOrPic_pnlIcon_btnIconSet_AcsD_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Common.FWhichIconOrPic.pnlPic.btnPic_AcsD に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FWhichIconOrPic_pnlPic_btnPic_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FWhichIconOrPic_pnlPic_btnPic_AcsD", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Common.FWhichIconOrPic.pnlPic.btnPic_AcsD.ToolTip に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FWhichIconOrPic_pnlPic_btnPic_AcsD_ToolTip() As  _
                String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FWhichIconOrPic_pnlPic_btnPic_AcsD_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Common.FWhichIconOrPic.pnlPic.txtFilePath に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FWhichIconOrPic_pnlPic_txtFilePath() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FWhichIconOrPic_pnlPic_txtFilePath", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Common.FWhichIconOrPic.pnlPic.txtFilePath.ToolTip に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FWhichIconOrPic_pnlPic_txtFilePath_ToolTip() As  _
                String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FWhichIconOrPic_pnlPic_txtFilePath_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Common.FWhichIconOrPic.rdbIcon に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FWhichIconOrPic_rdbIcon() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FWhichIconOrPic_rdbIcon", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Common.FWhichIconOrPic.rdbIcon.ToolTip に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FWhichIconOrPic_rdbIcon_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FWhichIconOrPic_rdbIcon_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Common.FWhichIconOrPic.rdbPic に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FWhichIconOrPic_rdbPic() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FWhichIconOrPic_rdbPic", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Common.FWhichIconOrPic.rdbPic.ToolTip に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FWhichIconOrPic_rdbPic_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Common_FWhichIconOrPic_rdbPic_ToolTip", _ 
                        resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Main.AuthRestore.AuthRestoreCompletePanel.btnLog_Acs に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Main_AuthRestore_AuthRestoreCompletePanel_btnLog_Acs() _
                    As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Main_AuthRestore_AuthRestoreCompletePanel_btnLog_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Main.AuthRestore.AuthRestoreCompletePanel.btnLog_Acs.ToolTip に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Main_AuthRestore_AuthRestoreCompletePanel_btnLog_Acs_ToolTip() _
                    As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Main_AuthRestore_AuthRestoreCompletePanel_btnLog_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Main.AuthRestore.AuthRestoreCompletePanel.lblResult_No に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Main_AuthRestore_AuthRestoreCompletePanel_lblResult_No() _
                    As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Main_AuthRestore_AuthRestoreCompletePanel_lblResult_No", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Main.AuthRestore.AuthRestoreConfirmPanel.lblDescription に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Main_AuthRestore_AuthRestoreConfirmPanel_lblDescription() _
                    As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Main_AuthRestore_AuthRestoreConfirmPanel_lblDescription", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Main.AuthRestore.AuthRestoreStartPanel.grpAuthDevice に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_grpAuthDevice() _
                    As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_grpAuthDevice", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Main.AuthRestore.AuthRestoreStartPanel.grpAuthDevice.rdoDoRestoreAuthDevice に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_grpAuthDevice_rdoDoRestoreAuthDevice() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_grpAuthDevice_rdoDoRestoreAuthDevice", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.Main.AuthRestore.AuthRestoreStartPanel.grpAuthDevice.rdoDoRestoreAuthDevice.ToolTip に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_grpAuthDevice_rdoDoRestoreAuthDevice_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_grpAuthDevice_rdoDoRestoreAuthDevice_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_grpAuthDevice_rdoNotRestoreAuthDevice() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_grpAuthDevice_rdoNotRestoreAuthDevice", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_grpAuthDevice_rdoNotRestoreAuthDevice_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_grpAuthDevice_rdoNotRestoreAuthDevice_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_grpCounter() As  _
                String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_grpCounter", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_grpCounter_rdoBackup() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_grpCounter_rdoBackup", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_grpCounter_rdoBackup_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_grpCounter_rdoBackup_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_grpCounter_rdoZero() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_grpCounter_rdoZero", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_grpCounter_rdoZero_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_grpCounter_rdoZero_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_grpReferGroup() As  _
                String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_grpReferGroup", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_grpReferGroup_rdoDoRestore() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_grpReferGroup_rdoDoRestore", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_grpReferGroup_rdoDoRestore_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_grpReferGroup_rdoDoRestore_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_grpReferGroup_rdoNotRestore() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_grpReferGroup_rdoNotRestore", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_grpReferGroup_rdoNotRestore_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_grpReferGroup_rdoNotRestore_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_grpUserAuthData() As  _
                String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_grpUserAuthData", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_grpUserAuthData_rdoDoRestoreAuthData() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_grpUserAuthData_rdoDoRestoreAuthData", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_grpUserAuthData_rdoDoRestoreAuthData_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_grpUserAuthData_rdoDoRestoreAuthData_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_grpUserAuthData_rdoNotRestoreAuthData() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_grpUserAuthData_rdoNotRestoreAuthData", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_grpUserAuthData_rdoNotRestoreAuthData_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_grpUserAuthData_rdoNotRestoreAuthData_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_lblDescription() As  _
                String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Main_AuthRestore_AuthRestoreStartPanel_lblDescription", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Main_AuthRestore_AuthRestoreWizard() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Main_AuthRestore_AuthRestoreWizard", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Main_AuthRestore_AuthRestoreWizard_pnlFooter_No_btnBack_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Main_AuthRestore_AuthRestoreWizard_pnlFooter_No_btnBack_Acs", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Main_AuthRestore_AuthRestoreWizard_pnlFooter_No_btnBack_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Main_AuthRestore_AuthRestoreWizard_pnlFooter_No_btnBack_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Main_AuthRestore_AuthRestoreWizard_pnlFooter_No_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_AmrPh10Plugin_GUI_Main_AuthRestore_AuthRestoreWizard_pnlFooter_No_btnCancel", resourceCulture)
            End Get
        End Property
        
    End Module
End Namespace
