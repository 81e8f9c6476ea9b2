' Holds application-wide constants: status codes, column keys, file-system path templates, an IPv4
' pattern and localized display labels. It also has small functions that map function states,
' Booleans and certificate-type codes onto those labels. Path fields start as "{0}" templates, and
' the shared constructor fills them once. Plugin and help paths use the startup folder. Data, log,
' GUI, template, option and device-list paths use a fixed subfolder of the per-user local
' application data folder. Label fields are read from CResourceUtility while the type initializes,
' before the constructor body runs, and are kept from then on.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace Library
    Public Class CConst

#Region "Application Global Const Define"
        ''' <summary>
        ''' Values are explicit and not contiguous (-3 to 0, then 4, then 70 to 72), so code
        ''' comparing statuses must use the named members, not a numeric range or the order of
        ''' declaration.
        ''' </summary>
        Public Enum E_AccessStatus As Integer
            E_STATUS_WRITE_NG = -3
            E_STATUS_READD_NG = -2
            E_STATUS_READS_NG = -1
            E_STATUS_OK = 0                  '正常（CSVデータ書込み）
            E_STATUS_CANT_DEVICELOCK = 4 'ロックは掛けられない

            E_STATUS_LOG_FULL = 70                   'アプリ全てのエラーログを発生させ、処理失敗とする。
            E_STATUS_LOG_NEARFULL = 71               'アプリ全てのエラーログを発生させ、処理失敗とする。（重要度警告）

            E_STATUS_AUTH_CONFLICT = 72     '認証情報競合（認証方式・管理者）（重要度警告）
        End Enum

        ''' <summary>
        ''' These keys are compared as strings wherever they are used, so the value, not the
        ''' constant's name, is what has to match; COL_DeviceName, for instance, holds
        ''' "Column_DeviceName".
        ''' </summary>
        Public Const COL_Status As String = "Status"
        Public Const COL_GroupName As String = "GroupName"
        Public Const COL_RegisterName As String = "RegisterName"
        Public Const COL_SysName As String = "SysName"
        Public Const COL_HostAddress As String = "HostAddress"
        Public Const COL_ModelName As String = "ModelName"
        Public Const COL_CertType As String = "CertType"
        Public Const COL_Issuer As String = "Issuer"
        Public Const COL_DateLimit As String = "DateLimit"

        Public Const COL_RegistCount As String = "RegistCount"
        Public Const COL_DeviceName As String = "Column_DeviceName"
        Public Const COL_Delete As String = "DeleteCount"
        Public Const COL_Add As String = "AppendCount"


        Public Const APP_NAME As String = "psa2"
        Public Const HELP_FILENAME As String = "AdminToolHelp.chm"

        Public Const GROUP_MAX_COUNT As Integer = 100
        Public Const TEMPLATE_MAX_COUNT As Integer = 100
        ''' <summary>
        ''' Set by the shared constructor to the running executable's startup folder.
        ''' </summary>
        Public Shared APP_PATH As String ' アプリケーション実行パス
        ''' <summary>
        ''' Each template below holds one {0} placeholder that the shared constructor replaces. Any
        ''' access to a shared member runs that constructor first, so callers only ever see expanded
        ''' paths.
        ''' </summary>
        Public Shared DEVICE_DATA_FOLDER As String = "{0}\Systemdata\Data\"
        Public Shared APP_DATA_FOLDER As String = "{0}\Data"
        Public Shared HELP_FOLDER As String = "{0}\plugins\PSDA\runtime\Help"
        Public Shared LOG_FOLDER As String = "{0}\Log"

        Public Shared PLUGIN_PATH As String = "{0}\plugins\PSDA\runtime"
        ''' <summary>
        ''' These are wildcard patterns, not file names: every name matching "*Launcher.dll" also
        ''' matches "*.dll".
        ''' </summary>
        Public Shared PLUGIN_DLL_NAME As String = "*.dll"
        Public Shared EXTLAUNCH_DLL_NAME As String = "*Launcher.dll"

        Public Shared GUI_DATA_PATH As String = "{0}\Systemdata\GuiData\"
        ''' <summary>
        ''' No separator precedes AppGuiSetting.xml because GUI_DATA_PATH, which fills {0}, already
        ''' ends with a backslash.
        ''' </summary>
        Public Shared GUI_FORM_SETTING_PATH As String = "{0}AppGuiSetting.xml"

        Public Shared TEMPLATE_DATA_FILE_NAME As String = "{0}\Systemdata\Template\Template.xml"
        Public Shared APPOPTION_FILE_NAME As String = "{0}\Systemdata\AppOption.xml"
        Public Shared DEVICE_LIST_PATH As String = "{0}\Systemdata\Data\DeviceList.bin"

        Public Shared IP_FILTER_INI_COUNT As Integer = 5

        Public Shared REGEXP_IP_ADDRESS As String = "^(\d|[01]?\d\d|2[0-4]\d|25[0-5])\.(\d|[01]?\d\d|2[0-4]\d|25[0-5])\.(\d|[01]?\d\d|2[0-4]\d|25[0-5])\.(\d|[01]?\d\d|2[0-4]\d|25[0-5])$"

        ''' <summary>
        ''' Replaced with Application.ProductName in the shared constructor.
        ''' </summary>
        Public Shared TITLE_MESSAGEBOX As String = "" '各フォームのタイトルをいれておく

#Region "STATUS"

        ''' <summary>
        ''' Each label is fetched from CResourceUtility once, during type initialization, and is not
        ''' refreshed. The Private ones are reachable only through the mapping functions below.
        ''' </summary>
        Private Shared LABEL_ENABLE As String = CResourceUtility.GetResourceMessage("ConstLABEL_ENABLE")        '"利用可能"
        Private Shared LABEL_NOTSUPPORT As String = CResourceUtility.GetResourceMessage("ConstLABEL_NOTSUPPORT") '"機能未対応"
        Private Shared LABEL_NOTPERMISSION As String = CResourceUtility.GetResourceMessage("ConstLABEL_NOTPERMISSION") '"利用不可"

        Private Shared LABEL_SSL_ON As String = CResourceUtility.GetResourceMessage("ConstLABEL_SSL_ON")    '"有効"
        Private Shared LABEL_SSL_OFF As String = CResourceUtility.GetResourceMessage("ConstLABEL_SSL_OFF") '"無効"

        Private Shared LABEL_SHOWLIST_ON As String = CResourceUtility.GetResourceMessage("ConstLABEL_SHOWLIST_ON")     '"推奨"
        Private Shared LABEL_SHOWLIST_OFF As String = CResourceUtility.GetResourceMessage("ConstLABEL_SHOWLIST_OFF")   '"非推奨"

        Public Shared LABEL_SELECT_ON As String = CResourceUtility.GetResourceMessage("ConstLABEL_SELECT_ON") '"変更する"
        Public Shared LABEL_SELECT_OFF As String = CResourceUtility.GetResourceMessage("ConstLABEL_SELECT_OFF") '"変更しない"
        Public Shared LABEL_SELECT_REGISTERD As String = CResourceUtility.GetResourceMessage("ConstLABEL_SELECT_REGISTERD") '"登録する"

        Public Shared LABEL_SELECT_AUTOIP As String = CResourceUtility.GetResourceMessage("ConstLABEL_SELECT_AUTOIP") '"自動取得"

        Public Shared LABEL_PERMISSION_YES As String = CResourceUtility.GetResourceMessage("ConstLABEL_PERMISSION_YES") '"許可する"
        Public Shared LABEL_PERMISSION_NO As String = CResourceUtility.GetResourceMessage("ConstLABEL_PERMISSION_NO") '"許可しない"

        Public Shared LABEL_UPDATE As String = CResourceUtility.GetResourceMessage("ConstLABEL_UPDATE") '"更新"
        Public Shared LABEL_DEFAULT As String = CResourceUtility.GetResourceMessage("ConstLABEL_DEFAULT") '"デフォルト"
        Public Shared LABEL_DEFAULT_NAME As String = CResourceUtility.GetResourceMessage("ConstLABEL_DEFAULT_NAME") '"デフォルト（下記の情報を参照）"

        Public Shared LABEL_AUTHMODE_NONE As String = CResourceUtility.GetResourceMessage("ConstLABEL_AUTHMODE_NONE") '"利用者認証無し"
        Public Shared LABEL_AUTHMODE_TRACKPASSWORDONLY As String = CResourceUtility.GetResourceMessage("ConstLABEL_AUTHMODE_TRACKPASSWORDONLY") '"パスワード"
        Public Shared LABEL_AUTHMODE_TRACKACCOUNT As String = CResourceUtility.GetResourceMessage("ConstLABEL_AUTHMODE_TRACKACCOUNT") '"部門管理"
        Public Shared LABEL_AUTHMODE_USERONLY As String = CResourceUtility.GetResourceMessage("ConstLABEL_AUTHMODE_USERONLY") '"本体認証"
        Public Shared LABEL_AUTHMODE_USERANDTRACK As String = CResourceUtility.GetResourceMessage("ConstLABEL_AUTHMODE_USERANDTRACK") '"本体管理(部門管理)"
        Public Shared LABEL_AUTHMODE_ERROR As String = CResourceUtility.GetResourceMessage("ConstLABEL_AUTHMODE_ERROR") '"署名に失敗しています"

        Public Shared LABEL_WEEKLYTIMER_NOTLIMIT As String = CResourceUtility.GetResourceMessage("ConstLABEL_WEEKLYTIMER_NOTLIMIT") '"時間制限なし"

        ''' <summary>
        ''' Display texts for the certificate-type codes handled by GetCertTypeString.
        ''' </summary>
        Private Shared CertType_ENTITY As String = CResourceUtility.GetResourceMessage("CertType_ENTITY") '"エンティティ証明書"
        Private Shared CertType_INTERMEDIATE As String = CResourceUtility.GetResourceMessage("CertType_INTERMEDIATE") '"中間証明書"
        Private Shared CertType_ROOT As String = CResourceUtility.GetResourceMessage("CertType_ROOT") '"ルート証明書"
        Private Shared CertType_UNTRUSTED As String = CResourceUtility.GetResourceMessage("CertType_UNTRUSTED") '"信頼されていない証明書"
        Private Shared CertType_REMOTEPANELROOT As String = CResourceUtility.GetResourceMessage("CertType_REMOTEPANELROOT") '"リモート操作証明書（ルート証明書）"
        Private Shared CertType_REMOTEPANELINTERMEDIATE As String = CResourceUtility.GetResourceMessage("CertType_REMOTEPANELINTERMEDIATE") '"リモート操作中間証明書"

#End Region

#Region "FUNCTIONSTATUS"
        ''' <summary>
        ''' Any state other than the three listed returns an empty string rather than throwing.
        ''' </summary>
        Public Shared Function GetFunctionStateLabel(ByVal _functionStatus As CEnumDefine.EFunctionState) As String
            Select Case _functionStatus
                Case CEnumDefine.EFunctionState.AVAILABLE
                    Return LABEL_ENABLE
                Case CEnumDefine.EFunctionState.NOTPERMISSION
                    Return LABEL_NOTPERMISSION
                Case CEnumDefine.EFunctionState.UNSUPPORTED
                    Return LABEL_NOTSUPPORT
                Case Else
                    Return ""
            End Select
        End Function
#End Region

#Region "SSLON/OFF"
        ''' <summary>
        ''' True gives LABEL_SSL_ON and False gives LABEL_SSL_OFF; the next two functions follow the
        ''' same pattern with their own label pairs.
        ''' </summary>
        Public Shared Function GetSslOnOffLabel(ByVal bolOnOff As Boolean) As String
            If bolOnOff Then
                Return LABEL_SSL_ON
            Else
                Return LABEL_SSL_OFF
            End If
        End Function
#End Region

#Region "使用可能「推奨」"
        Public Shared Function GetShowListOnOffLabel(ByVal bolOnOff As Boolean) As String
            If bolOnOff Then
                Return LABEL_SHOWLIST_ON
            Else
                Return LABEL_SHOWLIST_OFF
            End If
        End Function
#End Region

#Region "使用可能「許可する」"
        Public Shared Function GetPermissionLabel(ByVal permission As Boolean) As String
            If permission Then
                Return LABEL_PERMISSION_YES
            Else
                Return LABEL_PERMISSION_NO
            End If
        End Function
#End Region

#Region "証明書タイプの表示"
        ''' <summary>
        ''' Translates a certificate-type code to its display text, e.g. "Root" gives CertType_ROOT.
        ''' Nothing, an empty string and any unlisted code all give "", so the result cannot tell an
        ''' unknown code from a missing one.
        ''' </summary>
        Public Shared Function GetCertTypeString(ByVal sCertType As String) As String
            Dim reString = ""

            If sCertType Is Nothing OrElse sCertType.Length = 0 Then
                Return reString
            End If

            Select Case sCertType
                Case "Entity"
                    reString = CertType_ENTITY
                Case "Intermediate"
                    reString = CertType_INTERMEDIATE
                Case "Root"
                    reString = CertType_ROOT
                Case "Untrusted"
                    reString = CertType_UNTRUSTED
                Case "RemotePanelRoot"
                    reString = CertType_REMOTEPANELROOT
                Case "RemotePanelIntermediate"
                    reString = CertType_REMOTEPANELINTERMEDIATE
            End Select

            Return reString
        End Function

#End Region

#Region "Form Resource 名の定義"
        ''再設定時のメッセージボックスキャプション用
        Public Shared MessageBoxTitle As String = CResourceUtility.GetResourceMessage("ConstMessageBoxTitle")

#End Region

#End Region

        ''' <summary>
        ''' Runs after all field initializers above, so the path fields still hold their {0}
        ''' templates when it starts.
        ''' </summary>
        Shared Sub New()
            APP_PATH = System.Windows.Forms.Application.StartupPath
            Dim appDataFolder As String = System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
            ' Data paths are rooted here (called D below), while plugin and help paths use
            ' APP_PATH.
            appDataFolder &= "\DRADEVIO\PSDA"
            APP_DATA_FOLDER = String.Format(APP_DATA_FOLDER, appDataFolder)
            PLUGIN_PATH = String.Format(PLUGIN_PATH, APP_PATH)
            HELP_FOLDER = String.Format(HELP_FOLDER, APP_PATH)
            ' This line must follow the APP_DATA_FOLDER line, because it formats from the resolved
            ' value and gives D\Data\Log. Placed earlier, the result would be a literal
            ' "{0}\Data\Log".
            LOG_FOLDER = String.Format(LOG_FOLDER, APP_DATA_FOLDER)
            DEVICE_DATA_FOLDER = String.Format(DEVICE_DATA_FOLDER, appDataFolder)
            GUI_DATA_PATH = String.Format(GUI_DATA_PATH, appDataFolder)
            ' Depends on GUI_DATA_PATH being resolved first; the result is
            ' D\Systemdata\GuiData\AppGuiSetting.xml.
            GUI_FORM_SETTING_PATH = String.Format(GUI_FORM_SETTING_PATH, GUI_DATA_PATH)
            TEMPLATE_DATA_FILE_NAME = String.Format(TEMPLATE_DATA_FILE_NAME, appDataFolder)
            APPOPTION_FILE_NAME = String.Format(APPOPTION_FILE_NAME, appDataFolder)
            DEVICE_LIST_PATH = String.Format(DEVICE_LIST_PATH, appDataFolder)

            ''TitleBar表示用
            TITLE_MESSAGEBOX = Application.ProductName
        End Sub

    End Class
End Namespace
