Option Strict On
Option Explicit On

Imports System

Namespace My.Resources

    Partial Friend Module Resources

        '''<summary>
        '''  鍵が DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingHidIClass に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingHidIClass() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingHidIClass", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  鍵が DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingHidIClass_btnOK に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingHidIClass_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingHidIClass_btnOK", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  鍵が DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingHidIClass_btnOK_ToolTip に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingHidIClass_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingHidIClass_btnOK_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  鍵が DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingHidIClass_lblIdLength に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingHidIClass_lblIdLength() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingHidIClass_lblIdLength", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  鍵が DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingHidIClass_lblPidLength_Asc に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingHidIClass_lblPidLength_Asc() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingHidIClass_lblPidLength_" &
                        "Asc", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  鍵が DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingLegicPID に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingLegicPID() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingLegicPID", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  鍵が DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingLegicPID_btnOK に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingLegicPID_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingLegicPID_btnOK", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  鍵が DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingLegicPID_lblIdStamp に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingLegicPID_lblIdStamp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingLegicPID_lblIdStamp", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  鍵が DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingLegicPID_lblPidLength に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingLegicPID_lblPidLength() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingLegicPID_lblPidLength", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  鍵が DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingLegicPID_lblPidLength_Asc に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingLegicPID_lblPidLength_Asc() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingLegicPID_lblPidLength_Asc", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  鍵が DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingMifarePID に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingMifarePID() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingMifarePID", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  鍵が DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingMifarePID_btnOK に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingMifarePID_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingMifarePID_btnOK", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  鍵が DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingMifarePID_lblBlockNo に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingMifarePID_lblBlockNo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingMifarePID_lblBlockNo", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  鍵が DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingMifarePID_lblBlockNo_Asc に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingMifarePID_lblBlockNo_Asc() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingMifarePID_lblBlockNo_Asc", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  鍵が DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingMifarePID_lblKeyNo に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingMifarePID_lblKeyNo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingMifarePID_lblKeyNo", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  鍵が DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingMifarePID_lblMifareKeyA に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingMifarePID_lblMifareKeyA() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingMifarePID_lblMifareKey" &
                        "A", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  鍵が DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingMifarePID_lblMifareKeyB に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingMifarePID_lblMifareKeyB() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingMifarePID_lblMifareKey" &
                        "B", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  鍵が DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingMifarePID_rdoKeyA に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingMifarePID_rdoKeyA() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingMifarePID_rdoKeyA", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  鍵が DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingMifarePID_rdoKeyB に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingMifarePID_rdoKeyB() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingMifarePID_rdoKeyB", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  鍵が DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingMs2 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingMs2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingMs2", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  鍵が DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingMs2_btnOK に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingMs2_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingMs2_btnOK", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  鍵が DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingMs2_btnOK_ToolTip に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingMs2_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingMs2_btnOK_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  鍵が DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingMs2_grpAddress に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingMs2_grpAddress() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingMs2_grpAddress", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  鍵が DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingMs2_grpAddress_lblUseSip に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingMs2_grpAddress_lblUseSip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingMs2_grpAddress_lblUseSi" &
                        "p", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  鍵が DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingMs2_grpAddress_rdoSelectIPAddr_Acs に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingMs2_grpAddress_rdoSelectIPAddr_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingMs2_grpAddress_rdoSele" &
                        "ctIPAddr_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  鍵が DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingMs2_grpAddress_rdoSelectIPAddr_Acs_ToolTip に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingMs2_grpAddress_rdoSelectIPAddr_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingMs2_grpAddress_rdoSele" &
                        "ctIPAddr_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  鍵が DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingMs2_grpAddress_rdoSelectNothing_Acs に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingMs2_grpAddress_rdoSelectNothing_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingMs2_grpAddress_rdoSele" &
                        "ctNothing_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  鍵が DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingMs2_grpAddress_rdoSelectNothing_Acs_ToolTip に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingMs2_grpAddress_rdoSelectNothing_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingMs2_grpAddress_rdoSele" &
                        "ctNothing_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  鍵が DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingMs2_grpAddress_rdoSelectSIPFax_Acs に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingMs2_grpAddress_rdoSelectSIPFax_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingMs2_grpAddress_rdoSele" &
                        "ctSIPFax_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  鍵が DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingMs2_grpAddress_rdoSelectSIPFax_Acs_ToolTip に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingMs2_grpAddress_rdoSelectSIPFax_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingMs2_grpAddress_rdoSele" &
                        "ctSIPFax_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  鍵が DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingMs2_grpAuth に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingMs2_grpAuth() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingMs2_grpAuth", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  鍵が DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingMs2_grpAuth_lblDeviceAuthMethod_Acs に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingMs2_grpAuth_lblDeviceAuthMethod_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingMs2_grpAuth_lblDeviceAu" &
                        "thMethod_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  鍵が DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingMs2_grpAuth_lblSecurityLevel_Acs に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingMs2_grpAuth_lblSecurityLevel_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FLocalFileSettingMs2_grpAuth_lblSecurit" &
                        "yLevel_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  鍵が DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FSelectCardId に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FSelectCardId() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FSelectCardId", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  鍵が DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FSelectCardId_btnCancel に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FSelectCardId_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FSelectCardId_btnCancel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  鍵が DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FSelectCardId_btnCancel_ToolTip に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FSelectCardId_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FSelectCardId_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  鍵が DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FSelectCardId_btnOK に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FSelectCardId_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FSelectCardId_btnOK", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  鍵が DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FSelectCardId_btnOK_ToolTip に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FSelectCardId_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FSelectCardId_btnOK_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  鍵が DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FSelectCardId_cmbCardType_ToolTip に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FSelectCardId_cmbCardType_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FSelectCardId_cmbCardType_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  鍵が DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FSelectCardId_lblCardType に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FSelectCardId_lblCardType() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FSelectCardId_lblCardType", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  鍵が DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FSelectCardId_lblDetail に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FSelectCardId_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FSelectCardId_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  鍵が DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FWriteConfirm に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FWriteConfirm() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FWriteConfirm", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  鍵が DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FWriteConfirm_btnCancel に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FWriteConfirm_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FWriteConfirm_btnCancel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  鍵が DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FWriteConfirm_btnCancel_ToolTip に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FWriteConfirm_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FWriteConfirm_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  鍵が DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FWriteConfirm_btnWrite に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FWriteConfirm_btnWrite() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FWriteConfirm_btnWrite", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  鍵が DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FWriteConfirm_btnWrite_ToolTip に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FWriteConfirm_btnWrite_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FWriteConfirm_btnWrite_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  鍵が DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FWriteConfirm_lblBoxDeleteWarning に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FWriteConfirm_lblBoxDeleteWarning() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FWriteConfirm_lblBoxDeleteWarning", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  鍵が DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FWriteConfirm_lblGroup に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FWriteConfirm_lblGroup() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FWriteConfirm_lblGroup", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  鍵が DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FWriteConfirm_lblGroup_ToolTip に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FWriteConfirm_lblGroup_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FWriteConfirm_lblGroup_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  鍵が DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FWriteConfirm_lblGroupLabel に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FWriteConfirm_lblGroupLabel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FWriteConfirm_lblGroupLabel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  鍵が DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FWriteConfirm_lblGroupLabel_ToolTip に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FWriteConfirm_lblGroupLabel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FWriteConfirm_lblGroupLabel_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  鍵が DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FWriteConfirm_lblMfpAddress に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FWriteConfirm_lblMfpAddress() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FWriteConfirm_lblMfpAddress", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  鍵が DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FWriteConfirm_lblMfpAddress_ToolTip に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FWriteConfirm_lblMfpAddress_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FWriteConfirm_lblMfpAddress_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  鍵が DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FWriteConfirm_lblMfpAddressLabel に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FWriteConfirm_lblMfpAddressLabel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FWriteConfirm_lblMfpAddressLabel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  鍵が DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FWriteConfirm_lblMfpAddressLabel_ToolTip に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FWriteConfirm_lblMfpAddressLabel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FWriteConfirm_lblMfpAddressLabel_ToolTip" &
                        "", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  鍵が DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FWriteConfirm_lblRegistname に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FWriteConfirm_lblRegistname() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FWriteConfirm_lblRegistname", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  鍵が DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FWriteConfirm_lblRegistname_ToolTip に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FWriteConfirm_lblRegistname_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FWriteConfirm_lblRegistname_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  鍵が DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FWriteConfirm_lblRegistnameLabel に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FWriteConfirm_lblRegistnameLabel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FWriteConfirm_lblRegistnameLabel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  鍵が DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FWriteConfirm_lblRegistnameLabel_ToolTip に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FWriteConfirm_lblRegistnameLabel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FWriteConfirm_lblRegistnameLabel_ToolTi" &
                        "p", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  鍵が DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FWriteConfirm_lblTitle に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FWriteConfirm_lblTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FWriteConfirm_lblTitle", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  鍵が DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FWriteConfirm_lblTitle_ToolTip に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FWriteConfirm_lblTitle_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FWriteConfirm_lblTitle_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  鍵が DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FWriteConfirm_lnkHelp に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FWriteConfirm_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FWriteConfirm_lnkHelp", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  鍵が DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FWriteConfirm_lnkHelp_ToolTip に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FWriteConfirm_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_FWriteConfirm_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  鍵が DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_SuperRestore_btnBack_AcsD に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_SuperRestore_btnBack_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_SuperRestore_btnBack_AcsD", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  鍵が DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_SuperRestore_btnCancel_AcsD に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_SuperRestore_btnCancel_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_SuperRestore_btnCancel_AcsD", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  鍵が DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_SuperRestore_btnNext_AcsD に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_SuperRestore_btnNext_AcsD() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_SuperRestore_btnNext_AcsD", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  鍵が DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_SuperRestore_FSuperRestoreWizard に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_SuperRestore_FSuperRestoreWizard() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_SuperRestore_FSuperRestoreWizard", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  鍵が DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_SuperRestore_FSuperRestoreWizard_pnlFooter_No_btnBack_Acs に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_SuperRestore_FSuperRestoreWizard_pnlFooter_No_btnBack_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_SuperRestore_FSuperRestoreWizard_pnlFoo" &
                        "ter_No_btnBack_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  鍵が DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_SuperRestore_FSuperRestoreWizard_pnlFooter_No_btnBack_Acs_ToolTip に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_SuperRestore_FSuperRestoreWizard_pnlFooter_No_btnBack_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_SuperRestore_FSuperRestoreWizard_pnlFoo" &
                        "ter_No_btnBack_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  鍵が DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_SuperRestore_FSuperRestoreWizard_pnlFooter_No_btnCancel に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_SuperRestore_FSuperRestoreWizard_pnlFooter_No_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_SuperRestore_FSuperRestoreWizard_pnlFoo" &
                        "ter_No_btnCancel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  鍵が DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_SuperRestore_FSuperRestoreWizard_pnlFooter_No_btnCancel_ToolTip に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_SuperRestore_FSuperRestoreWizard_pnlFooter_No_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_SuperRestore_FSuperRestoreWizard_pnlFoo" &
                        "ter_No_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  鍵が DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_SuperRestore_FSuperRestoreWizard_pnlFooter_No_btnNext_Acs に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_SuperRestore_FSuperRestoreWizard_pnlFooter_No_btnNext_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_SuperRestore_FSuperRestoreWizard_pnlFoo" &
                        "ter_No_btnNext_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  鍵が DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_SuperRestore_FSuperRestoreWizard_pnlFooter_No_btnNext_Acs_ToolTip に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_SuperRestore_FSuperRestoreWizard_pnlFooter_No_btnNext_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_SuperRestore_FSuperRestoreWizard_pnlFoo" &
                        "ter_No_btnNext_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  鍵が DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_SuperRestore_FSuperRestoreWizard_pnlFooter_No_LinkLabel1 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_SuperRestore_FSuperRestoreWizard_pnlFooter_No_LinkLabel1() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_SuperRestore_FSuperRestoreWizard_pnlFoo" &
                        "ter_No_LinkLabel1", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  鍵が DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_SuperRestore_FSuperRestoreWizard_pnlFooter_No_LinkLabel1_ToolTip に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_SuperRestore_FSuperRestoreWizard_pnlFooter_No_LinkLabel1_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_PelmeDor_GUI_Main_SuperRestore_FSuperRestoreWizard_pnlFoo" &
                        "ter_No_LinkLabel1_ToolTip", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
