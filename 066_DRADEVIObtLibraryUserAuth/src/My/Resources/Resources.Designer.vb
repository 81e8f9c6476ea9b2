Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  ローカライズされた文字列などを検索するための、厳密に型指定されたリソース クラスです。
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  このクラスで使用されているキャッシュされた ResourceManager インスタンスを返します。
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("DRADEVIO.bt.Library.UserAuth.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  現在のスレッドの CurrentUICulture プロパティをオーバーライドします (すべての
        '''  リソース参照)。
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        '''<summary>
        '''  すでに同一の製品が登録されています に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_Library_UserAuth_CARD_ID_EXIST() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_Library_UserAuth_CARD_ID_EXIST", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  SSFC に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_Library_UserAuth_CardType_SSFC() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_Library_UserAuth_CardType_SSFC", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  TypeA に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_Library_UserAuth_CardType_TypeA() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_Library_UserAuth_CardType_TypeA", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  カードの状態を確認して下さい。 に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_Library_UserAuth_CHECK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_Library_UserAuth_CHECK", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  カードの読込みをキャンセルしました に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_Library_UserAuth_CONFIRM_CANCEL() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_Library_UserAuth_CONFIRM_CANCEL", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  既に登録されているユーザーカードです に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_Library_UserAuth_EditMode_Registered() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_Library_UserAuth_EditMode_Registered", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  FiCa カード読み込み に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_Library_UserAuth_GUI_FICCardSerialRead() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_Library_UserAuth_GUI_FICCardSerialRead", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  キャンセル に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_Library_UserAuth_GUI_FICCardSerialRead_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_Library_UserAuth_GUI_FICCardSerialRead_btnCancel", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  キャンセル に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_Library_UserAuth_GUI_FICCardSerialRead_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_Library_UserAuth_GUI_FICCardSerialRead_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  クリア に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_Library_UserAuth_GUI_FICCardSerialRead_btnClear_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_Library_UserAuth_GUI_FICCardSerialRead_btnClear_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  クリア に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_Library_UserAuth_GUI_FICCardSerialRead_btnClear_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_Library_UserAuth_GUI_FICCardSerialRead_btnClear_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  OK に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_Library_UserAuth_GUI_FICCardSerialRead_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_Library_UserAuth_GUI_FICCardSerialRead_btnOK", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  OK に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_Library_UserAuth_GUI_FICCardSerialRead_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_Library_UserAuth_GUI_FICCardSerialRead_btnOK_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  再読み込み に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_Library_UserAuth_GUI_FICCardSerialRead_btnReadCardID_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_Library_UserAuth_GUI_FICCardSerialRead_btnReadCardID_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  再読み込み に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_Library_UserAuth_GUI_FICCardSerialRead_btnReadCardID_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_Library_UserAuth_GUI_FICCardSerialRead_btnReadCardID_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  読込状態一覧 に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_Library_UserAuth_GUI_FICCardSerialRead_lblUserList_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_Library_UserAuth_GUI_FICCardSerialRead_lblUserList_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ヘルプ に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_Library_UserAuth_GUI_FICCardSerialRead_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_Library_UserAuth_GUI_FICCardSerialRead_lnkHelp", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ヘルプ に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_Library_UserAuth_GUI_FICCardSerialRead_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_Library_UserAuth_GUI_FICCardSerialRead_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  FiCa カード読み込み に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_Library_UserAuth_GUI_FICCardSerialRead2() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_Library_UserAuth_GUI_FICCardSerialRead2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  閉じる に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_Library_UserAuth_GUI_FICCardSerialRead2_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_Library_UserAuth_GUI_FICCardSerialRead2_btnCancel", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  閉じる に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_Library_UserAuth_GUI_FICCardSerialRead2_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_Library_UserAuth_GUI_FICCardSerialRead2_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  クリア に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_Library_UserAuth_GUI_FICCardSerialRead2_btnClear_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_Library_UserAuth_GUI_FICCardSerialRead2_btnClear_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  クリア に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_Library_UserAuth_GUI_FICCardSerialRead2_btnClear_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_Library_UserAuth_GUI_FICCardSerialRead2_btnClear_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  閉じる に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_Library_UserAuth_GUI_FICCardSerialRead2_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_Library_UserAuth_GUI_FICCardSerialRead2_btnOK", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  閉じる に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_Library_UserAuth_GUI_FICCardSerialRead2_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_Library_UserAuth_GUI_FICCardSerialRead2_btnOK_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  再読み込み に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_Library_UserAuth_GUI_FICCardSerialRead2_btnReadCardID_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_Library_UserAuth_GUI_FICCardSerialRead2_btnReadCardID_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  再読み込み に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_Library_UserAuth_GUI_FICCardSerialRead2_btnReadCardID_Acs_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_Library_UserAuth_GUI_FICCardSerialRead2_btnReadCardID_Acs_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  読込状態一覧 に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_Library_UserAuth_GUI_FICCardSerialRead2_lblUserList_Acs() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_Library_UserAuth_GUI_FICCardSerialRead2_lblUserList_Acs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ヘルプ に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_Library_UserAuth_GUI_FICCardSerialRead2_lnkHelp() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_Library_UserAuth_GUI_FICCardSerialRead2_lnkHelp", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ヘルプ に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_Library_UserAuth_GUI_FICCardSerialRead2_lnkHelp_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_Library_UserAuth_GUI_FICCardSerialRead2_lnkHelp_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  カードタイプの選択 に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_Library_UserAuth_GUI_FSelectSsfc() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_Library_UserAuth_GUI_FSelectSsfc", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  キャンセル に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_Library_UserAuth_GUI_FSelectSsfc_btnCancel() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_Library_UserAuth_GUI_FSelectSsfc_btnCancel", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  キャンセル に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_Library_UserAuth_GUI_FSelectSsfc_btnCancel_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_Library_UserAuth_GUI_FSelectSsfc_btnCancel_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  OK に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_Library_UserAuth_GUI_FSelectSsfc_btnOK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_Library_UserAuth_GUI_FSelectSsfc_btnOK", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  OK に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_Library_UserAuth_GUI_FSelectSsfc_btnOK_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_Library_UserAuth_GUI_FSelectSsfc_btnOK_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  カードタイプ に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_Library_UserAuth_GUI_FSelectSsfc_lblCardType() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_Library_UserAuth_GUI_FSelectSsfc_lblCardType", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  SSFC に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_Library_UserAuth_GUI_FSelectSsfc_rdoSsfc() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_Library_UserAuth_GUI_FSelectSsfc_rdoSsfc", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  SSFC に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_Library_UserAuth_GUI_FSelectSsfc_rdoSsfc_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_Library_UserAuth_GUI_FSelectSsfc_rdoSsfc_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  TypeA に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_Library_UserAuth_GUI_FSelectSsfc_rdoTypeA() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_Library_UserAuth_GUI_FSelectSsfc_rdoTypeA", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  TypeA に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_Library_UserAuth_GUI_FSelectSsfc_rdoTypeA_ToolTip() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_Library_UserAuth_GUI_FSelectSsfc_rdoTypeA_ToolTip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ICカードデータを全てクリアしてもよろしいですか? に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_Library_UserAuth_ICCARD_DATA_CLEAR_ASK() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_Library_UserAuth_ICCARD_DATA_CLEAR_ASK", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  登録済みICカード に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_Library_UserAuth_ICCARD_INFO() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_Library_UserAuth_ICCARD_INFO", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  プラグインのロードに失敗しました に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_Library_UserAuth_Message_LoadError() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_Library_UserAuth_Message_LoadError", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  選択したプラグインが有効ではありません に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_Library_UserAuth_Message_SelectedPluginError() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_Library_UserAuth_Message_SelectedPluginError", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ICカードリーダーの取得に失敗しました に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_Library_UserAuth_OPEN_DEVICE_ERROR() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_Library_UserAuth_OPEN_DEVICE_ERROR", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  SSFC に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_Library_UserAuth_SsfcInfo() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_Library_UserAuth_SsfcInfo", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ユーザー名 に類似したローカライズされた文字列を検索します。
        '''</summary>
        Friend ReadOnly Property DRADEVIO_bt_Library_UserAuth_USER_NAME() As String
            Get
                Return ResourceManager.GetString("DRADEVIO_bt_Library_UserAuth_USER_NAME", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
