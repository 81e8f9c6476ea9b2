' Holds the state shared by the whole authentication-mode wizard. CWizardControl creates it, fills
' in the device, management info, paths, key and title, and passes it to FWizardMain; each page
' gets it through its WizardSetting property. Pages read and write the chosen mode, box delete
' option and flags here, and the write-start page copies them into the device data. After the
' dialog closes, CWizardControl reads Device and ManagementInfo back from this same object.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV65
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Template
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth

Namespace GUI.Main.ChangeAuthMode
''' <summary>
''' ウィザードクラス
''' </summary>
''' <remarks></remarks>
Public Class CWizardSetting

    Private m_ManagementInfo As CDeviceManagementInfo
    Private m_Device As CDevice
    Private m_AuthTemplateList As CAuthSettingCollection
    ''' <summary>
    ''' Starts at 0. The setter stores any value without checking it against the size of
    ''' AuthTemplateList.
    ''' </summary>
    Private m_SelectedIndex As Int32 = 0
    ''' <summary>
    ''' False by default, so the write-start page hides the box option label and text unless a page
    ''' sets this to True.
    ''' </summary>
    Private m_CanSetBoxDeleteOpt As Boolean = False
    Private m_logFileName As String
    ''' <summary>
    ''' Stays ErrorMode until a page sets a mode; the display helper then returns empty text.
    ''' </summary>
    Private m_AffterSimpleAuthenticateMode As CAuthSetting.EAuthModeSimple_MideVan = CAuthSetting.EAuthModeSimple_MideVan.ErrorMode
    ''' <summary>
    ''' Starts at 1, not at either DEFAULTASSIGNEDAUTHUSER constant below.
    ''' </summary>
    Private m_AssignedAuthUser As Int32 = 1
    ''' <summary>
    ''' Stays Nothing until a page sets it. The write-start page then copies Nothing into
    ''' BoxOperation and looks up the key "BoxOperation_" with no suffix.
    ''' </summary>
    Private m_BoxDeleteOption As String

    ' Result
    Public EndWithSuccess As Boolean = False
    Public LogFolderPath As String
    Public DataFolderPath As String
    Public CryptoKey As String
    Public MessageBoxTitle As String
    Public OpenApiErrorInfo As String = ""
    Public IsSettinged As Boolean = False

    ''' <summary>
    ''' Each default comes as an HDD on/off pair, and the off value is one tenth of the on value:
    ''' 800/80, 1000/100 and 300/30.
    ''' </summary>
    Public Const DEFAULTASSIGNEDAUTHUSER As Integer = 800
    Public Const DEFAULTASSIGNEDAUTHUSER_HDD_OFF As Integer = 80
    Public Const DEFAULT_TOTAL_COUNT_HDD_ON As Integer = 1000
    Public Const DEFAULT_TOTAL_COUNT_HDD_OFF As Integer = 100
    Public Const DEFAULT_EXTSVR_COUNT_HDD_ON As Integer = 300
    Public Const DEFAULT_EXTSVR_COUNT_HDD_OFF As Integer = 30

    Public Sub New(ByVal _AuthTemplateList As CAuthSettingCollection)
        ' The log file name is fetched once, at construction. The LogFilename setter can replace
        ' it later.
        m_logFileName = v2.Library.AppSetting.CInterfaceUtility.GetLogFileName

        m_AuthTemplateList = _AuthTemplateList

    End Sub

    Public Property ManagementInfo() As CDeviceManagementInfo
        Get
            Return m_ManagementInfo
        End Get
        Set(ByVal value As CDeviceManagementInfo)
            m_ManagementInfo = value
        End Set
    End Property

    Public Property AuthTemplateList() As CAuthSettingCollection
        Get
            Return m_AuthTemplateList
        End Get
        Set(ByVal value As CAuthSettingCollection)
            m_AuthTemplateList = value
        End Set
    End Property

    Public Property SelectedIndex() As Int32
        Get
            Return m_SelectedIndex
        End Get
        Set(ByVal Index As Int32)
            m_SelectedIndex = Index
        End Set
    End Property

    ''' <summary>
    ''' LogFileName
    ''' </summary>
    Public Property LogFilename() As String
        Get
            Return m_logFileName
        End Get
        Set(ByVal value As String)
            m_logFileName = value
        End Set
    End Property

    Public Property Device() As CDevice
        Get
            Return m_Device
        End Get
        Set(ByVal value As CDevice)
            m_Device = value
        End Set
    End Property

    Public Property CanSetBoxDeleteOption() As Boolean
        Get
            Return m_CanSetBoxDeleteOpt
        End Get
        Set(ByVal value As Boolean)
            m_CanSetBoxDeleteOpt = value
        End Set
    End Property

    Public Property AffterSimpleAuthenticateMode() As CAuthSetting.EAuthModeSimple_MideVan
        Get
            Return m_AffterSimpleAuthenticateMode
        End Get
        Set(ByVal value As CAuthSetting.EAuthModeSimple_MideVan)
            m_AffterSimpleAuthenticateMode = value
        End Set
    End Property

    Public Property BoxDeleteOption() As String
        Get
            Return m_BoxDeleteOption
        End Get
        Set(ByVal value As String)
            m_BoxDeleteOption = value
        End Set
    End Property

    Public Property AssignedAuthUser() As Int32
        Get
            Return m_AssignedAuthUser
        End Get
        Set(ByVal value As Int32)
            m_AssignedAuthUser = value
        End Set
    End Property

End Class
End Namespace
