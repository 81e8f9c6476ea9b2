Namespace My.Resources

    Friend Module Resources

        '''<summary>
        '''  下部には現在の実装プロファイルにおいて設定の使用がサポートされていないことを示す情報が追加で表示されます。 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpWebDavSetting_pnlDetail_grpSetting_ctlWebDavTimeout_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpWebD"& _ 
                        "avSetting_pnlDetail_grpSetting_ctlWebDavTimeout_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  WebDAV タイムアウト に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpWebDavSetting_pnlDetail_grpSetting_ctlWebDavTimeout_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpWebD"& _ 
                        "avSetting_pnlDetail_grpSetting_ctlWebDavTimeout_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  秒（30～300） に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpWebDavSetting_pnlDetail_grpSetting_ctlWebDavTimeout_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpWebD"& _ 
                        "avSetting_pnlDetail_grpSetting_ctlWebDavTimeout_txtData_lblSupplement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  WebDAV 認証を使用する に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpWebDavSetting_pnlDetail_grpSetting_ctlWebDavUser_chkEnable_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpWebD"& _ 
                        "avSetting_pnlDetail_grpSetting_ctlWebDavUser_chkEnable_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  使用する場合はチェックボックスにチェックを入れてください。使用する場合はユーザ名、パスワードにWebDAVへのアクセスに使用 する認証情報を入力してください。 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpWebDavSetting_pnlDetail_grpSetting_ctlWebDavUser_chkEnable_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpWebD"& _ 
                        "avSetting_pnlDetail_grpSetting_ctlWebDavUser_chkEnable_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  下部には現在の実装プロファイルにおいて設定の使用がサポートされていないことを示す情報が追加で表示されます。 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpWebDavSetting_pnlDetail_grpSetting_ctlWebDavUser_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpWebD"& _ 
                        "avSetting_pnlDetail_grpSetting_ctlWebDavUser_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  パスワード に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpWebDavSetting_pnlDetail_grpSetting_ctlWebDavUser_lblPassword_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpWebD"& _ 
                        "avSetting_pnlDetail_grpSetting_ctlWebDavUser_lblPassword_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ユーザー名 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpWebDavSetting_pnlDetail_grpSetting_ctlWebDavUser_lblUserName_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpWebD"& _ 
                        "avSetting_pnlDetail_grpSetting_ctlWebDavUser_lblUserName_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  半角英数および次の記号のみ入力可能です。[. - _] （0～256文字） に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpWebDavSetting_pnlDetail_grpSetting_ctlWebDavUser_txtPassword_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpWebD"& _ 
                        "avSetting_pnlDetail_grpSetting_ctlWebDavUser_txtPassword_lblSupplement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  半角英数および次の記号のみ入力可能です。[. - _] （0～256文字） に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpWebDavSetting_pnlDetail_grpSetting_ctlWebDavUser_txtUserName_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpWebD"& _ 
                        "avSetting_pnlDetail_grpSetting_ctlWebDavUser_txtUserName_lblSupplement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  下部には現在の実装プロファイルにおいて設定の使用がサポートされていないことを示す情報が追加で表示されます。 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpWebDavSetting_pnlDetail_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpWebD"& _ 
                        "avSetting_pnlDetail_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  WebDAVClient設定にて設定した事を以下のデバイス機能で利用します。 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpWebDavSetting_pnlMode_lblName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpWebD"& _ 
                        "avSetting_pnlMode_lblName", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  この設定はフォルダ宛て送信に影響します。 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpWebDavSetting_pnlMode_txtTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpWebD"& _ 
                        "avSetting_pnlMode_txtTitle", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  WebService 受信設定 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpWebServiceSetting_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpWebS"& _ 
                        "erviceSetting_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  設定詳細 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpWebServiceSetting_pnlDetail_grpSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpWebS"& _ 
                        "erviceSetting_pnlDetail_grpSetting", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  サーバー証明書の検証を行う に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpWebServiceSetting_pnlDetail_grpSetting_ctlWebServiceCheckCertificate_grpSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpWebS"& _ 
                        "erviceSetting_pnlDetail_grpSetting_ctlWebServiceCheckCertificate_grpSetting", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  証明書チェーンの検証を行わない に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpWebServiceSetting_pnlDetail_grpSetting_ctlWebServiceCheckCertificate_grpSetting_chkChain() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpWebS"& _ 
                        "erviceSetting_pnlDetail_grpSetting_ctlWebServiceCheckCertificate_grpSetting_chk"& _ 
                        "Chain", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpWebServiceSetting_pnlDetail_grpSetting_ctlWebServiceCheckCertificate_grpSetting_chkChain_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpWebS"& _ 
                        "erviceSetting_pnlDetail_grpSetting_ctlWebServiceCheckCertificate_grpSetting_chk"& _ 
                        "Chain_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  有効期限の確認を行わない に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpWebServiceSetting_pnlDetail_grpSetting_ctlWebServiceCheckCertificate_grpSetting_chkExpirationDate() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpWebS"& _ 
                        "erviceSetting_pnlDetail_grpSetting_ctlWebServiceCheckCertificate_grpSetting_chk"& _ 
                        "ExpirationDate", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  チェックを入れる：すべての場合に有効 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpWebServiceSetting_pnlDetail_grpSetting_ctlWebServiceCheckCertificate_grpSetting_chkExpirationDate_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpWebS"& _ 
                        "erviceSetting_pnlDetail_grpSetting_ctlWebServiceCheckCertificate_grpSetting_chk"& _ 
                        "ExpirationDate_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Keyの利用方法をチェックしない に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpWebServiceSetting_pnlDetail_grpSetting_ctlWebServiceCheckCertificate_grpSetting_chkKeyDirections() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpWebS"& _ 
                        "erviceSetting_pnlDetail_grpSetting_ctlWebServiceCheckCertificate_grpSetting_chk"& _ 
                        "KeyDirections", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  チェックを入れる：すべての場合に有効 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpWebServiceSetting_pnlDetail_grpSetting_ctlWebServiceCheckCertificate_grpSetting_chkKeyDirections_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpWebS"& _ 
                        "erviceSetting_pnlDetail_grpSetting_ctlWebServiceCheckCertificate_grpSetting_chk"& _ 
                        "KeyDirections_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  失効の確認を行わないに類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpWebServiceSetting_pnlDetail_grpSetting_ctlWebServiceCheckCertificate_grpSetting_chkLapseConfirmation() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpWebS"& _ 
                        "erviceSetting_pnlDetail_grpSetting_ctlWebServiceCheckCertificate_grpSetting_chk"& _ 
                        "LapseConfirmation", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  チェックを入れる：すべての場合に有効 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpWebServiceSetting_pnlDetail_grpSetting_ctlWebServiceCheckCertificate_grpSetting_chkLapseConfirmation_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpWebS"& _ 
                        "erviceSetting_pnlDetail_grpSetting_ctlWebServiceCheckCertificate_grpSetting_chk"& _ 
                        "LapseConfirmation_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  下部には現在の実装プロファイルにおいて設定の使用がサポートされていないことを示す情報が追加で表示されます。 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpWebServiceSetting_pnlDetail_grpSetting_ctlWebServiceCheckCertificate_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpWebS"& _ 
                        "erviceSetting_pnlDetail_grpSetting_ctlWebServiceCheckCertificate_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  WebService受信の際，SSLを使用する に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpWebServiceSetting_pnlDetail_grpSetting_ctlWebServiceEnableSsl_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpWebS"& _ 
                        "erviceSetting_pnlDetail_grpSetting_ctlWebServiceEnableSsl_chkData_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  使用する場合はチェックボックスにチェックを入れてください。 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpWebServiceSetting_pnlDetail_grpSetting_ctlWebServiceEnableSsl_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpWebS"& _ 
                        "erviceSetting_pnlDetail_grpSetting_ctlWebServiceEnableSsl_chkData_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  WebService き の際、SSLを使用します。
        '''使用にチェックを入れた場合、SSLの設定が必要となります。
        '''SSL設定は、[TCP/IP]-[IPV4設定]-[Web設定]にて行ってください。
        '''使用を外した場合は、SSL設定は無効となります。 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpWebServiceSetting_pnlDetail_grpSetting_ctlWebServiceEnableSsl_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpWebS"& _ 
                        "erviceSetting_pnlDetail_grpSetting_ctlWebServiceEnableSsl_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  WebService受信名 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpWebServiceSetting_pnlDetail_grpSetting_ctlWebServiceFriendlyName_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpWebS"& _ 
                        "erviceSetting_pnlDetail_grpSetting_ctlWebServiceFriendlyName_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  WebService受信名 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpWebServiceSetting_pnlDetail_grpSetting_ctlWebServiceFriendlyName_lblTitle_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpWebS"& _ 
                        "erviceSetting_pnlDetail_grpSetting_ctlWebServiceFriendlyName_lblTitle_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  デバイスのWebService受信時のWebService名を変更できます。 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpWebServiceSetting_pnlDetail_grpSetting_ctlWebServiceFriendlyName_txtData_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpWebS"& _ 
                        "erviceSetting_pnlDetail_grpSetting_ctlWebServiceFriendlyName_txtData_lblSupplem"& _ 
                        "ent", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  WebService受信公開 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpWebServiceSetting_pnlDetail_grpSetting_ctlWebServicePublicationService_chkData_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpWebS"& _ 
                        "erviceSetting_pnlDetail_grpSetting_ctlWebServicePublicationService_chkData_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  使用する場合はチェックボックスにチェックを入れてください。 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpWebServiceSetting_pnlDetail_grpSetting_ctlWebServicePublicationService_chkData_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpWebS"& _ 
                        "erviceSetting_pnlDetail_grpSetting_ctlWebServicePublicationService_chkData_Acs_"& _ 
                        "ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  下部には現在の実装プロファイルにおいて設定の使用がサポートされていないことを示す情報が追加で表示されます。 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpWebServiceSetting_pnlDetail_grpSetting_ctlWebServicePublicationService_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpWebS"& _ 
                        "erviceSetting_pnlDetail_grpSetting_ctlWebServicePublicationService_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  下部には現在の実装プロファイルにおいて設定の使用がサポートされていないことを示す情報が追加で表示されます。 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpWebServiceSetting_pnlDetail_lblDetail() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpWebS"& _ 
                        "erviceSetting_pnlDetail_lblDetail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  WebService受信設定にて設定した事を以下のデバイス機能で利用します。 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpWebServiceSetting_pnlMode_lblName() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpWebS"& _ 
                        "erviceSetting_pnlMode_lblName", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  この項目は印刷に影響します。 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpWebServiceSetting_pnlMode_txtTitle() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_MfpWebS"& _ 
                        "erviceSetting_pnlMode_txtTitle", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  SMTP認証 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_SmtpSetting_FSmtpAuthSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_SmtpSetti"& _ 
                        "ng_FSmtpAuthSetting", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  キャンセル に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_SmtpSetting_FSmtpAuthSetting_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_SmtpSetti"& _ 
                        "ng_FSmtpAuthSetting_btnCancel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ダイアログを閉じます。 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_SmtpSetting_FSmtpAuthSetting_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_SmtpSetti"& _ 
                        "ng_FSmtpAuthSetting_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  保存 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_SmtpSetting_FSmtpAuthSetting_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_SmtpSetti"& _ 
                        "ng_FSmtpAuthSetting_btnOK", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  入力した内容を適用し、ダイアログを閉じます。 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_SmtpSetting_FSmtpAuthSetting_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_SmtpSetti"& _ 
                        "ng_FSmtpAuthSetting_btnOK_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  パスワードを変更する に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_SmtpSetting_FSmtpAuthSetting_chkEnablePassword_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_SmtpSetti"& _ 
                        "ng_FSmtpAuthSetting_chkEnablePassword_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  チェックを外すヒント パスワードは、機器に設定されているパスワードを変更しない時に使用してください。 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_SmtpSetting_FSmtpAuthSetting_chkEnablePassword_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_SmtpSetti"& _ 
                        "ng_FSmtpAuthSetting_chkEnablePassword_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ユーザー名を変更する に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_SmtpSetting_FSmtpAuthSetting_chkEnableUserName_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_SmtpSetti"& _ 
                        "ng_FSmtpAuthSetting_chkEnableUserName_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  チェックを外すヒント 
        '''ユーザー名を変更したくない時に使用してください。 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_SmtpSetting_FSmtpAuthSetting_chkEnableUserName_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_SmtpSetti"& _ 
                        "ng_FSmtpAuthSetting_chkEnableUserName_Acs_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ●は必須 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_SmtpSetting_FSmtpAuthSetting_lblNecessary() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_SmtpSetti"& _ 
                        "ng_FSmtpAuthSetting_lblNecessary", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  パスワード に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_SmtpSetting_FSmtpAuthSetting_lblPassword_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_SmtpSetti"& _ 
                        "ng_FSmtpAuthSetting_lblPassword_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ユーザー名 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_SmtpSetting_FSmtpAuthSetting_lblUserName_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_SmtpSetti"& _ 
                        "ng_FSmtpAuthSetting_lblUserName_Acs", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  設定項目の詳細については、ヘルプを参照してください。 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_SmtpSetting_FSmtpAuthSetting_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_SmtpSetti"& _ 
                        "ng_FSmtpAuthSetting_lnkHelp", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ヘルプを表示します。 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_SmtpSetting_FSmtpAuthSetting_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_SmtpSetti"& _ 
                        "ng_FSmtpAuthSetting_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  半角英数および次の記号のみ入力可能です。[. - _] （0～256文字） に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_SmtpSetting_FSmtpAuthSetting_txtPassword_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_SmtpSetti"& _ 
                        "ng_FSmtpAuthSetting_txtPassword_lblSupplement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  半角英数および次の記号のみ入力可能です。[. - _] （0～256文字） に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_SmtpSetting_FSmtpAuthSetting_txtUserName_lblSupplement() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_SmtpSetti"& _ 
                        "ng_FSmtpAuthSetting_txtUserName_lblSupplement", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  SMTPドメインフィルタ設定 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_SmtpSetting_FSmtpDomainFilterSetting() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_SmtpSetti"& _ 
                        "ng_FSmtpDomainFilterSetting", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  許可 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_SmtpSetting_FSmtpDomainFilterSetting_Admission() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_SmtpSetti"& _ 
                        "ng_FSmtpDomainFilterSetting_Admission", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  キャンセル に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_SmtpSetting_FSmtpDomainFilterSetting_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_SmtpSetti"& _ 
                        "ng_FSmtpDomainFilterSetting_btnCancel", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  ダイアログを閉じます。 に類似しているローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_SmtpSetting_FSmtpDomainFilterSetting_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_psa_v4_Plugin_CtrPh20Plugin_GUI_MdiChild_AdminSetting_Network_SmtpSetti"& _ 
                        "ng_FSmtpDomainFilterSetting_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
