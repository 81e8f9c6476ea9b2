Imports System
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Template
Imports DRADEVIO.bt.psa.v2.Library.AppSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting

Namespace GUI.Main.ChangeAuthMode
    ''' <summary>
    ''' Change authentication mode setting.
    ''' </summary>
    ''' <remarks>CWizardSetting</remarks>
    Public Class CWizardSetting

        ' =========================================================================================
        ' Private Members
        ' =========================================================================================

        ' Management device information.
        Private m_ManagementInfo As CDeviceManagementInfo

        ' Device to update authentication settings.
        Private m_Device As CDevice

        ' Authentication setting template information.
        Private m_AuthTemplateList As CAuthSettingCollection

        ' The index of selected template.
        Private m_SelectedIndex As Integer = 0
        ''' <summary>
        ''' False unless set through CanSetBoxDeleteOption. That property is a plain flag and does
        ''' not change BoxDeleteOption.
        ''' </summary>
        Private m_CanSetBoxDeleteOpt As Boolean = False

        ' Log file name.
        Private m_logFileName As String = CInterfaceUtility.GetLogFileName()

        ''' <summary>
        ''' Target mode the wizard will write. It stays Undefined until chosen, and the resource
        ''' class labels Undefined as an empty string.
        ''' </summary>
        Private m_AffterSimpleAuthenticateMode As EAuthModeSimple_MideVan = EAuthModeSimple_MideVan.ErrorMode

        ' Assigned AuthUser setting value
        Private m_AssignedAuthUser As Integer = 1

        ' =========================================================================================
        ' Default settings
        ' Default of assigned authentication user register count while changing auth mode to "外部サーバー認証"
        ' =========================================================================================
        Public Const DEFAULTASSIGNEDAUTHUSER As Integer = 800

        ' Default settings
        ' Default of assigned authentication user register count while changing auth mode to "内部認証サーバー連携など"
        ' =========================================================================================
        Public Const DEFAULTASSIGNEDAUTHUSER_HDD_OFF As Integer = 80

        ' =========================================================================================
        ' for THE MODEL which the specified HDD is ON
        ' =========================================================================================
        ' Default total count of Assigned user
        Public Const DEFAULT_TOTAL_COUNT_HDD_ON As Integer = 1000

        ' Default count of Assigned user for ExtServer
        Public Const DEFAULT_EXTSVR_COUNT_HDD_ON As Integer = 300

        ' =========================================================================================
        ' for THE MODEL which the specified HDD is OFF
        ' =========================================================================================
        ' Default total count of Assigned user
        Public Const DEFAULT_TOTAL_COUNT_HDD_OFF As Integer = 100

        ' Default count of Assigned user for ExtServer
        Public Const DEFAULT_EXTSVR_COUNT_HDD_OFF As Integer = 30

        ''' <summary>
        ''' Nothing until the BoxDeleteOption setter runs. Any string is stored as given.
        ''' </summary>
        Private m_BoxDeleteOption As String

        ' =========================================================================================
        ' Public Members
        ' =========================================================================================

        ' End with success.
        Public EndWithSuccess As Boolean = False

        ' Log folder path.
        Public LogFolderPath As String

        ' Folder path to save local data.
        Public DataFolderPath As String

        ' Crypto key to encrypt data.
        Public CryptoKey As String

        ' Message box title.
        Public MessageBoxTitle As String

        'Infomation when got Open API error.
        Public OpenApiErrorInfo As String = ""
        ''' <summary>
        ''' False on construction. Nothing in this class sets it or EndWithSuccess, so both change
        ''' only through these public fields.
        ''' </summary>
        Public IsSettinged As Boolean = False

        ' =========================================================================================
        ' Constructor
        ' =========================================================================================

        ''' <summary>
        ''' Initializes a new instance of the wizard setting class.
        ''' </summary>
        ''' <param name="_AuthTemplateList">Authentication setting template list.</param>
        Public Sub New(ByVal _AuthTemplateList As CAuthSettingCollection)
            ' The list is stored without a null check. The AuthTemplateList property can replace
            ' it later.
            m_AuthTemplateList = _AuthTemplateList
        End Sub

        ' =========================================================================================
        ' Public Properties
        ' =========================================================================================

        ''' <summary>
        ''' Set/Get Management device information
        ''' </summary>
        ''' <returns>
        ''' [Out] Management device information.
        ''' [In] Management device information.
        ''' </returns>
        Public Property ManagementInfo() As CDeviceManagementInfo
            Get
                Return m_ManagementInfo
            End Get
            Set(ByVal Value As CDeviceManagementInfo)
                m_ManagementInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' Set/Get the template information object of CAuthSettingCollection
        ''' </summary>
        Public Property AuthTemplateList() As CAuthSettingCollection
            Get
                Return m_AuthTemplateList
            End Get
            Set(ByVal Value As CAuthSettingCollection)
                m_AuthTemplateList = Value
            End Set
        End Property

        ''' <summary>
        ''' Set/Get the index of selected template.
        ''' </summary>
        Public Property SelectedIndex() As Integer
            Get
                Return m_SelectedIndex
            End Get
            Set(ByVal Value As Integer)
                ' No range check here. The index is not compared with AuthTemplateList, so the
                ' default 0 is kept even when that list is empty.
                m_SelectedIndex = Value
            End Set
        End Property

        ''' <summary>
        ''' Set/Get the log file name.
        ''' </summary>
        Public Property LogFilename() As String
            Get
                Return m_logFileName
            End Get
            Set(ByVal Value As String)
                ' Overrides the name taken from CInterfaceUtility.GetLogFileName() when the
                ' instance was created.
                m_logFileName = Value
            End Set
        End Property

        ''' <summary>
        ''' Set/Get the device which will be set.
        ''' </summary>
        Public Property Device() As CDevice
            Get
                Return m_Device
            End Get
            Set(ByVal Value As CDevice)
                m_Device = Value
            End Set
        End Property

        Public Property CanSetBoxDeleteOption() As Boolean
            Get
                Return m_CanSetBoxDeleteOpt
            End Get
            Set(ByVal Value As Boolean)
                m_CanSetBoxDeleteOpt = Value
            End Set
        End Property

        ''' <summary>
        ''' Stored without validation, so Undefined or any other enum value can be written and read
        ''' back.
        ''' </summary>
        Public Property AffterSimpleAuthenticateMode() As EAuthModeSimple_MideVan
            Get
                Return m_AffterSimpleAuthenticateMode
            End Get
            Set(ByVal value As EAuthModeSimple_MideVan)
                m_AffterSimpleAuthenticateMode = value
            End Set
        End Property

        Public Property BoxDeleteOption() As String
            Get
                Return m_BoxDeleteOption
            End Get
            Set(ByVal Value As String)
                m_BoxDeleteOption = Value
            End Set
        End Property

        ''' <summary>
        ''' Starts at 1 rather than any DEFAULT constant above. The setter accepts any integer
        ''' without checking it against those defaults. In each HDD pair the ExtServer default is 30
        ''' percent of the total: 300 of 1000, and 30 of 100.
        ''' </summary>
        Public Property AssignedAuthUser() As Integer
            Get
                Return m_AssignedAuthUser
            End Get
            Set(ByVal Value As Integer)
                m_AssignedAuthUser = Value
            End Set
        End Property

    End Class
End Namespace
