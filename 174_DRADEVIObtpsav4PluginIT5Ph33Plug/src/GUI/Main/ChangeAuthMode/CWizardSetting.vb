' Holds the state that the authentication-mode wizard's panels pass between each other. This
' covers the device and management info being edited, the template list, the chosen new mode, the
' box-delete choice, and the count of users to assign. CWizardControl creates it with the template
' list, then sets the device, info, paths, key and title. Every panel then gets the same instance
' and reads or changes its properties. It also keeps default user-count constants in pairs for HDD
' on and off, and result flags that panels can set.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Template
Imports DRADEVIO.bt.psa.v2.Library.AppSetting


Namespace GUI.Main.ChangeAuthMode
Public Class CWizardSetting

    ''' <summary>
    ''' Set by CWizardControl to a copy of the caller's info, then read back as
    ''' ResultManagementInfo.
    ''' </summary>
    Private m_ManagementInfo As CDeviceManagementInfo
    Private m_Device As v4.DataObjectV67.CDevice
    Private m_AuthTemplateList As CAuthSettingCollection
    ''' <summary>
    ''' Index into the template list; it starts at 0, the first entry, until a panel changes it.
    ''' </summary>
    Private m_SelectedIndex As Integer = 0
    ''' <summary>
    ''' Controls whether the write-start panel shows the box-delete text and label; it starts
    ''' hidden.
    ''' </summary>
    Private m_CanSetBoxDeleteOpt As Boolean = False
    ''' <summary>
    ''' Filled at construction from CInterfaceUtility and replaceable through LogFilename.
    ''' </summary>
    Private m_logFileName As String
    ''' <summary>
    ''' Stays ErrorMode until a panel sets it, which shows as an empty mode text.
    ''' </summary>
    Private m_AffterSimpleAuthenticateMode As v4.DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan = v4.DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.ErrorMode
    
    ' 割り当てユーザ数
    Public Const DEFAULTASSIGNEDAUTHUSER As Integer = 800       ' デフォルトユーザ数(HDD ON時)
    ''' <summary>
    ''' Each HDD ON default is ten times its HDD OFF partner: 800 and 80 here, 1000 and 100, and 300
    ''' and 30 below.
    ''' </summary>
    Public Const DEFAULTASSIGNEDAUTHUSER_HDD_OFF As Integer = 80 ' デフォルトユーザ数(HDD OFF時)

    Public Const DEFAULT_TOTAL_COUNT_HDD_ON As Integer = 1000
    Public Const DEFAULT_TOTAL_COUNT_HDD_OFF As Integer = 100

    Public Const DEFAULT_EXTSVR_COUNT_HDD_ON As Integer = 300
    Public Const DEFAULT_EXTSVR_COUNT_HDD_OFF As Integer = 30

    ''' <summary>
    ''' Starts at 1. The write-start panel writes it to the device only for modes that have both an
    ''' auth type and a track type, so 1 becomes "1".
    ''' </summary>
    Private m_AssignedAuthUser As Integer = 1
    ''' <summary>
    ''' Stays Nothing until a panel sets it. The write-start panel still copies it to BoxOperation,
    ''' and shows text only for "Delete" or "Public".
    ''' </summary>
    Private m_BoxDeleteOption As String

    ''' <summary>
    ''' Public fields with no checks; any panel may set them at any time.
    ''' </summary>
    Public EndWithSuccess As Boolean = False
    Public LogFolderPath As String
    Public DataFolderPath As String
    Public CryptoKey As String
    Public MessageBoxTitle As String
    Public OpenApiErrorInfo As String = ""
    Public IsSettinged As Boolean = False

    '''<summary>
    '''@param _AuthTemplate
    ''' </summary>
    ''' <param name="_AuthTemplateList"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal _AuthTemplateList As CAuthSettingCollection)
        ' Taken once here, so a log file name chosen after construction needs the LogFilename
        ' setter.
        m_logFileName = v2.Library.AppSetting.CInterfaceUtility.GetLogFileName()
        ' Keeps the caller's collection reference; it does not copy it.
        m_AuthTemplateList = _AuthTemplateList
    End Sub

#Region " 設定コレクション公開プロパティ "

    ''' <summary>
    '''     ''' 管理情報
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property ManagementInfo() As CDeviceManagementInfo
        Get
            Return m_ManagementInfo
        End Get
        Set(ByVal Value As CDeviceManagementInfo)
            m_ManagementInfo = Value
        End Set
    End Property

    ''' <summary>
    ''' テンプレート： 外部から設定
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property AuthTemplateList() As CAuthSettingCollection
        Get
            Return m_AuthTemplateList
        End Get

        Set(ByVal Value As CAuthSettingCollection)
            'テンプレート
            m_AuthTemplateList = Value
        End Set
    End Property


    ''' <summary>
    ''' 選択された設定テンプレート
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property SelectedIndex() As Integer
        Get
            Return m_SelectedIndex
        End Get

        Set(ByVal Value As Integer)
            'テンプレート
            m_SelectedIndex = Value
        End Set
    End Property


    ''' <summary>
    ''' Logファイル名
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property LogFilename() As String
        Get
            Return m_logFileName
        End Get

        Set(ByVal Value As String)
            m_logFileName = Value
        End Set
    End Property
#End Region

#Region " 設定コレクション内部プロパティ "

    ''' <summary>
    ''' 処理対象機器情報
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property Device() As v4.DataObjectV67.CDevice
        Get
            ' The device every panel edits; the write-start panel reads the current mode from
            ' DeviceDataB02 and writes the new one into DeviceData.
            Return m_Device
        End Get

        Set(ByVal Value As v4.DataObjectV67.CDevice)
            'テンプレート
            m_Device = Value
        End Set
    End Property

    ''' <summary>
    ''' CanSetBoxDeleteOption
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property CanSetBoxDeleteOption() As Boolean
        Get
            Return m_CanSetBoxDeleteOpt
        End Get

        Set(ByVal Value As Boolean)
            m_CanSetBoxDeleteOpt = Value
        End Set
    End Property


    ''' <summary>
    ''' Read by the write-start panel both for the "after" text and to pick the auth and track types
    ''' it writes.
    ''' </summary>
    Public Property AffterSimpleAuthenticateMode() As v4.DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan
        Get
            Return m_AffterSimpleAuthenticateMode
        End Get

        Set(ByVal Value As v4.DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan)
            ' Any value of the enum is accepted, including ErrorMode.
            m_AffterSimpleAuthenticateMode = Value
        End Set
    End Property
#End Region

#Region " 追加したプロパティ "
    ''' <summary>
    ''' BoxDeleteOption
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property BoxDeleteOption() As String
        Get
            ' Compared case-sensitively by the write-start panel against "Delete" and "Public".
            Return m_BoxDeleteOption
        End Get

        Set(ByVal Value As String)
            m_BoxDeleteOption = Value
        End Set
    End Property

    ''' <summary>
    ''' 割り当てユーザ数
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property AssignedAuthUser() As Integer
        Get
            ' No range check; any integer, including 0 or a negative value, is turned into text
            ' and written.
            Return m_AssignedAuthUser
        End Get

        Set(ByVal Value As Integer)
            m_AssignedAuthUser = Value
        End Set
    End Property

#End Region

End Class
End Namespace
