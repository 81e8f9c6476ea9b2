Option Strict On
Option Explicit On

Imports System

Namespace My.Resources

    Friend Partial Module Resources

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting2_pnlDetail_grpSetting_ctlFaxIdName2_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting2_pnlDetail_grpSetting_ctlFaxIdName2_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting2_pnlDetail_grpSetting_ctlFaxIdName2_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting2_pnlDetail_grpSetting_ctlFaxIdName2_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting2_pnlDetail_grpSetting_ctlLine2Setting_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting2_pnlDetail_grpSetting_ctlLine2Setting_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting2_pnlDetail_grpSetting_ctlLine2Setting_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting2_pnlDetail_grpSetting_ctlLine2Setting_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting2_pnlDetail_grpSetting_ctlNumberOfReceive2nd_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting2_pnlDetail_grpSetting_ctlNumberOfReceive2nd_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting2_pnlDetail_grpSetting_ctlNumberOfReceive2nd_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting2_pnlDetail_grpSetting_ctlNumberOfReceive2nd_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting2_pnlDetail_grpSetting_ctlSoundEnable2nd_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting2_pnlDetail_grpSetting_ctlSoundEnable2nd_chkData_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting2_pnlDetail_grpSetting_ctlSoundEnable2nd_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting2_pnlDetail_grpSetting_ctlSoundEnable2nd_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting2_pnlDetail_grpSetting_ctlTimeOfReceive2nd_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting2_pnlDetail_grpSetting_ctlTimeOfReceive2nd_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting2_pnlDetail_grpSetting_ctlTimeOfReceive2nd_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting2_pnlDetail_grpSetting_ctlTimeOfReceive2nd_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting2_pnlDetail_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting2_pnlDetail_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting2_pnlMode_lblName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting2_pnlMode_lblName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting3_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting3_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting3_pnlDetail_grpSetting_ctlDialType3rd_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting3_pnlDetail_grpSetting_ctlDialType3rd_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting3_pnlDetail_grpSetting_ctlDialType3rd_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting3_pnlDetail_grpSetting_ctlDialType3rd_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting3_pnlDetail_grpSetting_ctlFaxIDMulti3_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting3_pnlDetail_grpSetting_ctlFaxIDMulti3_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting3_pnlDetail_grpSetting_ctlFaxIDMulti3_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting3_pnlDetail_grpSetting_ctlFaxIDMulti3_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting3_pnlDetail_grpSetting_ctlFaxIdName3_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting3_pnlDetail_grpSetting_ctlFaxIdName3_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting3_pnlDetail_grpSetting_ctlFaxIdName3_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting3_pnlDetail_grpSetting_ctlFaxIdName3_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting3_pnlDetail_grpSetting_ctlLine3Setting_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting3_pnlDetail_grpSetting_ctlLine3Setting_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting3_pnlDetail_grpSetting_ctlLine3Setting_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting3_pnlDetail_grpSetting_ctlLine3Setting_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting3_pnlDetail_grpSetting_ctlNumberOfReceive3rd_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting3_pnlDetail_grpSetting_ctlNumberOfReceive3rd_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting3_pnlDetail_grpSetting_ctlNumberOfReceive3rd_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting3_pnlDetail_grpSetting_ctlNumberOfReceive3rd_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting3_pnlDetail_grpSetting_ctlSoundEnable3rd_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting3_pnlDetail_grpSetting_ctlSoundEnable3rd_chkData_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting3_pnlDetail_grpSetting_ctlSoundEnable3rd_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting3_pnlDetail_grpSetting_ctlSoundEnable3rd_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting3_pnlDetail_grpSetting_ctlTimeOfReceive3rd_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting3_pnlDetail_grpSetting_ctlTimeOfReceive3rd_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting3_pnlDetail_grpSetting_ctlTimeOfReceive3rd_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting3_pnlDetail_grpSetting_ctlTimeOfReceive3rd_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting3_pnlDetail_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting3_pnlDetail_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting3_pnlMode_lblName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting3_pnlMode_lblName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting4_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting4_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting4_pnlDetail_grpSetting_ctlDialType4th_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting4_pnlDetail_grpSetting_ctlDialType4th_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting4_pnlDetail_grpSetting_ctlDialType4th_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting4_pnlDetail_grpSetting_ctlDialType4th_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting4_pnlDetail_grpSetting_ctlFaxIDMulti4_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting4_pnlDetail_grpSetting_ctlFaxIDMulti4_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting4_pnlDetail_grpSetting_ctlFaxIDMulti4_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting4_pnlDetail_grpSetting_ctlFaxIDMulti4_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting4_pnlDetail_grpSetting_ctlFaxIdName4_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting4_pnlDetail_grpSetting_ctlFaxIdName4_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting4_pnlDetail_grpSetting_ctlFaxIdName4_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting4_pnlDetail_grpSetting_ctlFaxIdName4_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting4_pnlDetail_grpSetting_ctlLine4Setting_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting4_pnlDetail_grpSetting_ctlLine4Setting_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting4_pnlDetail_grpSetting_ctlLine4Setting_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting4_pnlDetail_grpSetting_ctlLine4Setting_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting4_pnlDetail_grpSetting_ctlNumberOfReceive4th_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting4_pnlDetail_grpSetting_ctlNumberOfReceive4th_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting4_pnlDetail_grpSetting_ctlNumberOfReceive4th_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting4_pnlDetail_grpSetting_ctlNumberOfReceive4th_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting4_pnlDetail_grpSetting_ctlSoundEnable4th_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting4_pnlDetail_grpSetting_ctlSoundEnable4th_chkData_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting4_pnlDetail_grpSetting_ctlSoundEnable4th_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting4_pnlDetail_grpSetting_ctlSoundEnable4th_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting4_pnlDetail_grpSetting_ctlTimeOfReceive4th_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting4_pnlDetail_grpSetting_ctlTimeOfReceive4th_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting4_pnlDetail_grpSetting_ctlTimeOfReceive4th_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting4_pnlDetail_grpSetting_ctlTimeOfReceive4th_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting4_pnlDetail_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting4_pnlDetail_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting4_pnlMode_lblName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpMultiLineSetting4_pnlMode_lblName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpSendAuth_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpSendAuth_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpSendAuth_pnlDetail_grpSetting_ctlAdminSendAuthPassword_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpSendAuth_pnlDetail_grpSetting_ctlAdminSendAuthPassword_chkData_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpSendAuth_pnlDetail_grpSetting_ctlAdminSendAuthPassword_chkSubData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpSendAuth_pnlDetail_grpSetting_ctlAdminSendAuthPassword_chkSubData_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpSendAuth_pnlDetail_grpSetting_ctlAdminSendAuthPassword_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpSendAuth_pnlDetail_grpSetting_ctlAdminSendAuthPassword_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpSendAuth_pnlDetail_grpSetting_ctlAdminSendAuthPassword_lblTitleName_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpSendAuth_pnlDetail_grpSetting_ctlAdminSendAuthPassword_lblTitleName_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpSendAuth_pnlDetail_grpSetting_ctlInputTwiceRegistration_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpSendAuth_pnlDetail_grpSetting_ctlInputTwiceRegistration_chkData_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpSendAuth_pnlDetail_grpSetting_ctlInputTwiceRegistration_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpSendAuth_pnlDetail_grpSetting_ctlInputTwiceRegistration_lblDetail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpSendAuth_pnlDetail_grpSetting_ctlInputTwiceSend_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpSendAuth_pnlDetail_grpSetting_ctlInputTwiceSend_chkData_Acs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpSendAuth_pnlDetail_grpSetting_ctlInputTwiceSend_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_IT5Ph42Plugin_GUI_MdiChild_AdminSetting_Fax_MfpSendAuth_pnlDetail_grpSetting_ctlInputTwiceSend_lblDetail", resourceCulture)
            End Get
        End Property

    End Module
End Namespace
