' Holds the state that CWizardControl and the wizard pages share while the authentication mode is
' being changed. The constructor takes only the authentication template list and reads the log
' file name. Everything else is assigned afterwards: CWizardControl sets the device, management
' info, paths, key, title and VLAN flag. The results are also kept here: the chosen simple mode,
' box-delete option, user count, success flag and OpenAPI error text. CWizardControl's Result
' properties read them back after the dialog closes. The properties are plain pass-throughs with
' no checks, so anything written to them is kept as given. The constants give fixed counts for HDD
' on and HDD off, with separate VLAN variants.
Imports DRADEVIO.bt.psa.v2.Library
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Template
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CAuthSetting


Namespace GUI.Main.ChangeAuthMode
''' <summary>
''' Wizard処理設定クラス
''' </summary>
''' <remarks>
''' Wizard処理設定クラス
''' </remarks>
Public Class CWizardSetting
#Region "  Constract  "

    ''' <summary>デフォルト台数(管理ユーザは含まない）</summary>
    Public Const DEFAULTASSIGNEDAUTHUSER As Integer = 800
    ''' <summary>デフォルト台数(管理ユーザは含まない）</summary>
    Public Const DEFAULTASSIGNEDAUTHUSER_HDD_OFF As Integer = 80
    ''' <summary>機器登録数（HDDあり）</summary>
    Public Const DEFAULT_TOTAL_COUNT_HDD_ON As Integer = 1000
    ''' <summary>機器登録数（HDDなし）</summary>
    Public Const DEFAULT_TOTAL_COUNT_HDD_OFF As Integer = 100
    ''' <summary>認証外部サーバー登録数（HDDあり）</summary>
    Public Const DEFAULT_EXTSVR_COUNT_HDD_ON As Integer = 300
    ''' <summary>認証外部サーバー登録数（HDDなし）</summary>
    Public Const DEFAULT_EXTSVR_COUNT_HDD_OFF As Integer = 30


    'VLAN
    ''' <summary>デフォルト台数(管理ユーザは含まない）</summary>
    Public Const DEFAULTASSIGNEDAUTHUSER_WITH_VLAN As Integer = 400
    ''' <summary>デフォルト台数(管理ユーザは含まない）</summary>
    Public Const DEFAULTASSIGNEDAUTHUSER_HDD_OFF_WITH_VLAN As Integer = 40
    ''' <summary>機器登録数（HDDあり）</summary>
    Public Const DEFAULT_TOTAL_COUNT_HDD_ON_WITH_VLAN As Integer = 500
    ''' <summary>機器登録数（HDDなし）</summary>
    Public Const DEFAULT_TOTAL_COUNT_HDD_OFF_WITH_VLAN As Integer = 50


#End Region

#Region "Construvtor"

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New(ByVal _AuthTemplateList As CAuthSettingCollection)
        ' The log file name is fetched once here; LogFilename can overwrite it later.
        m_logFileName = AppSetting.CInterfaceUtility.GetLogFileName()
        ' No check is made on the list, so a Nothing list is stored as is and any use of
        ' AuthTemplateList would then get Nothing.
        m_AuthTemplateList = _AuthTemplateList
    End Sub

#End Region

#Region "  Private Member  "

    ''' <summary>個別設定テンプレートファイル選択インデックス</summary>
    Private m_SelectedIndex As Integer = 0
    ''' <summary>個別設定機能テンプレートリスト</summary>
    Private m_AuthTemplateList As CAuthSettingCollection
    ''' <summary>デバイス情報TBL</summary>
    Private m_ManagementInfo As CDeviceManagementInfo
    ''' <summary>デバイス情報</summary>
    Private m_Device As DataObjectV71.CDevice
    ''' <summary>ログファイル名</summary>
    Private m_logFileName As String
    ''' <summary>Ｂｏｘ消去オプションを設定できるか否か</summary>
    Private m_CanSetBoxDeleteOpt As Boolean = False
    ''' <summary>変更後のシンプル認証機能</summary>
    Private m_AffterSimpleAuthenticateMode As EAuthModeSimple_MideVan = EAuthModeSimple_MideVan.ErrorMode

#End Region

#Region "  Public Property  "

    ''' <summary>アカウントトラック利用ユーザ</summary>
    Private m_AssignedAuthUser As Integer = 1

    ''' <summary>アカウントトラック 台数管理方法</summary>
    Private m_BoxDeleteOption As String

    ''' <summary>VLAN詳細判定</summary>
    Private m_IsVLAN_Detail As Boolean = False

    ''' <summary>ウィザードを正常終了したか</summary>
    Public EndWithSuccess As Boolean = False

    ''' <summary>ログファイルパス</summary>
    Public LogFolderPath As String

    ''' <summary>データフォルダパス</summary>
    Public DataFolderPath As String

    ''' <summary>暗号キー</summary>
    Public CryptoKey As String

    ''' <summary>メッセージボックスタイトル(なんちゃらアシスタントなど)</summary>
    Public MessageBoxTitle As String

    ''' <summary>OpenAPIのエラー情報</summary>
    Public OpenApiErrorInfo As String = ""

    ''' <summary>設定したかどうか</summary>
    ''' <remarks>設定したと戻ったら設定画面を再度開いた場合プルダウンリストのアイテム数が二倍になるので設定済みかを管理</remarks>
    Public IsSettinged As Boolean = False

#End Region

#Region "  Property  "

    ''' <summary>デバイス管理TBL情報</summary>
    ''' <remarks></remarks>
    Public Property ManagementInfo() As CDeviceManagementInfo
        Get
            ' Nothing until assigned; CWizardControl sets it in its constructor and reads it back
            ' through ResultManagementInfo.
            Return m_ManagementInfo
        End Get
        Set(ByVal _Value As CDeviceManagementInfo)
            m_ManagementInfo = _Value
        End Set
    End Property

    ''' <summary>個別設定機能テンプレートリスト</summary>
    Public Property AuthTemplateList() As CAuthSettingCollection
        Get
            ' The setter lets a caller swap out the list given to the constructor.
            Return m_AuthTemplateList
        End Get
        Set(ByVal _Value As CAuthSettingCollection)
            m_AuthTemplateList = _Value
        End Set
    End Property

    ''' <summary>個別設定テンプレートファイル選択インデックス</summary>
    Public Property SelectedIndex() As Integer
        Get
            ' Starts at 0 and is never checked against the size of AuthTemplateList, so any code
            ' that uses it as an index must check the range itself.
            Return m_SelectedIndex
        End Get
        Set(ByVal _value As Integer)
            m_SelectedIndex = _value
        End Set
    End Property

    ''' <summary>
    ''' ログファイル名
    ''' </summary>
    ''' <value>ログファイル名</value>
    ''' <returns>ログファイル名</returns>
    ''' <remarks>なし</remarks>
    Public Property LogFilename() As String
        Get
            ' Holds the name read in the constructor unless the setter has replaced it.
            Return m_logFileName
        End Get
        Set(ByVal value As String)
            m_logFileName = value
        End Set
    End Property

    ''' <summary>デバイス情報</summary>
    ''' <remarks></remarks>
    Public Property Device() As DataObjectV71.CDevice
        Get
            ' Nothing until assigned; CWizardControl stores the device's Copy result here, and
            ' ResultDevice returns whatever this holds when read.
            Return m_Device
        End Get
        Set(ByVal _Value As DataObjectV71.CDevice)
            m_Device = _Value
        End Set
    End Property

    ''' <summary>Bｏｘ消去オプションを設定するか否か</summary>
    Public Property CanSetBoxDeleteOption() As Boolean
        Get
            ' False unless something sets it, because the field initializer sets it to False.
            Return m_CanSetBoxDeleteOpt
        End Get
        Set(ByVal _Value As Boolean)
            m_CanSetBoxDeleteOpt = _Value
        End Set
    End Property

    ''' <summary>変更後のシンプル認証機能</summary>
    Public Property AffterSimpleAuthenticateMode() As EAuthModeSimple_MideVan
        Get
            ' This stays ErrorMode until something sets it; GetAuthModeDisplayExpression_MideVan turns
            ' ErrorMode into an empty string.
            Return m_AffterSimpleAuthenticateMode
        End Get
        Set(ByVal _Value As EAuthModeSimple_MideVan)
            ' Any member is accepted, including ErrorMode, which
            ' GetAuthModeDisplayExpression_MideVan shows as an empty string.
            m_AffterSimpleAuthenticateMode = _Value
        End Set
    End Property

    ''' <summary>アカウントトラック 台数管理方法</summary>
    Public Property BoxDeleteOption() As String
        Get
            ' The field has no initializer, so this returns Nothing until a value is set.
            Return m_BoxDeleteOption
        End Get
        Set(ByVal _Value As String)
            m_BoxDeleteOption = _Value
        End Set
    End Property

    ''' <summary>VLAN詳細判定</summary>
    Public Property IsVLAN_Detail() As Boolean
        Get
            ' CWizardControl copies its constructor flag here, so pages can read it without a
            ' reference to the control.
            Return m_IsVLAN_Detail
        End Get
        Set(ByVal _Value As Boolean)
            m_IsVLAN_Detail = _Value
        End Set
    End Property

    ''' <summary>
    ''' 利用ユーザー数
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property AssignedAuthUser() As Integer
        Get
            ' Starts at 1 from the field initializer rather than from any of the
            ' DEFAULTASSIGNEDAUTHUSER constants.
            Return m_AssignedAuthUser
        End Get
        Set(ByVal _Value As Integer)
            ' No range check is made against the constants above, so zero, a negative number or a
            ' value above 800 is stored unchanged.
            m_AssignedAuthUser = _Value
        End Set
    End Property

#End Region

End Class
End Namespace
