' Holds the state of one wizard run: the device and management info being edited, the auth
' template list, the chosen index and mode, the box-delete values, and the folder, key and title
' strings. CWizardControl fills it before showing the form and reads Device and ManagementInfo
' back afterward. The properties only store and return values with no checks. The constants give
' fixed default counts in _HDD_ON, _HDD_OFF and _WITH_VLAN variants.
Imports DRADEVIO.bt.psa.v2.Library.AppSetting
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Template
Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth

Namespace GUI.Main.ChangeAuthMode

	Public Class CWizardSetting

		Private m_ManagementInfo As CDeviceManagementInfo
		Private m_Device As CDevice
		Private m_AuthTemplateList As CAuthSettingCollection
		''' <summary>
		''' Starts at 0; the setter below stores any integer without a range check.
		''' </summary>
		Private m_SelectedIndex As Integer = 0
        Private m_CanSetBoxDeleteOpt As Boolean = False
        Private m_logFileName As String
        '--------------2013.12.11 Change for Use VLA Extern Start ----------------
        Private m_AffterSimpleAuthenticateMode As CAuthSetting.EAuthModeSimple_MideVan = CAuthSetting.EAuthModeSimple_MideVan.ErrorMode
        '--------------2013.12.11 Change for Use VLA Extern End -----------------
        Private m_BoxDeleteOption As String
		Private m_IsVLAN_Detail As Boolean = False ' 2016.02.23 Vienna連携対応
        ''' <summary>
        ''' These public fields are set directly by callers with no property logic; CWizardControl
        ''' fills LogFolderPath, DataFolderPath, CryptoKey and MessageBoxTitle.
        ''' </summary>
        Public EndWithSuccess As Boolean = False
        Public LogFolderPath As String
        Public DataFolderPath As String
        Public CryptoKey As String
        Public MessageBoxTitle As String
        ''' <summary>
        ''' Starts as an empty string rather than Nothing, so string operations on it work before
        ''' anything is assigned.
        ''' </summary>
        Public OpenApiErrorInfo As String = ""
        Public IsSettinged As Boolean = False ' 2019.11.25 新Multi-Manage対応

        ''' <summary>
        ''' Starts at 1, which is none of the default constants below.
        ''' </summary>
        Private m_AssignedAuthUser As Integer = 1

        ''' <summary>
        ''' Each HDD_OFF constant is a tenth of its HDD_ON partner (800 and 80, 1000 and 100, 300
        ''' and 30). Each assigned-user default is 80 percent of the matching total, for example 800
        ''' of 1000 and 40 of 50.
        ''' </summary>
        Public Const DEFAULTASSIGNEDAUTHUSER As Integer = 800
        Public Const DEFAULTASSIGNEDAUTHUSER_HDD_OFF As Integer = 80
        Public Const DEFAULT_TOTAL_COUNT_HDD_ON As Integer = 1000
        Public Const DEFAULT_TOTAL_COUNT_HDD_OFF As Integer = 100
        '2017.12.07 13.38機能追加 start
        Public Const DEFAULT_EXTSVR_COUNT_HDD_ON As Integer = 300
        Public Const DEFAULT_EXTSVR_COUNT_HDD_OFF As Integer = 30
        '2017.12.07 13.38機能追加 end
        Public Const DEFAULTASSIGNEDAUTHUSER_WITH_VLAN As Integer = 400
        ''' <summary>
        ''' The _WITH_VLAN values halve their plain counterparts: 400 for 800, 40 for 80, 500 for
        ''' 1000 and 50 for 100. The EXTSVR pair has no such variant.
        ''' </summary>
        Public Const DEFAULTASSIGNEDAUTHUSER_HDD_OFF_WITH_VLAN As Integer = 40
        Public Const DEFAULT_TOTAL_COUNT_HDD_ON_WITH_VLAN As Integer = 500
        Public Const DEFAULT_TOTAL_COUNT_HDD_OFF_WITH_VLAN As Integer = 50

        Public Sub New(ByVal _AuthTemplateList As CAuthSettingCollection)
			' The log file name is fetched once here; LogFilename can replace it later.
			m_logFileName = CInterfaceUtility.GetLogFileName()
			' The collection reference is kept as passed, and AuthTemplateList can swap it.
			m_AuthTemplateList = _AuthTemplateList
		End Sub

		Public Property ManagementInfo() As CDeviceManagementInfo
			Get
				Return m_ManagementInfo
			End Get
			Set(ByVal Value As CDeviceManagementInfo)
				m_ManagementInfo = Value
			End Set
		End Property

		Public Property AuthTemplateList() As CAuthSettingCollection
			Get
				Return m_AuthTemplateList
			End Get
			Set(ByVal Value As CAuthSettingCollection)
				m_AuthTemplateList = Value
			End Set
		End Property

		Public Property SelectedIndex() As Integer
			Get
				Return m_SelectedIndex
			End Get
			Set(ByVal Value As Integer)
				m_SelectedIndex = Value
			End Set
		End Property


        ' IT-5PL1.0 お客様情報取得機能対応
        Public Property LogFilename() As String
            Get
                Return m_logFileName
            End Get
            Set(ByVal Value As String)
                m_logFileName = Value
            End Set
        End Property

        Public Property Device() As CDevice
            Get
                Return m_Device
            End Get
            Set(ByVal Value As CDevice)
                ' CWizardControl assigns a Copy of the caller's device here; the setter itself
                ' copies nothing.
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

        '2013.12.11 Change for Use VLA Extern Start 
        Public Property AffterSimpleAuthenticateMode() As CAuthSetting.EAuthModeSimple_MideVan
            Get
                ' Starts as ErrorMode until a page sets it. ErrorMode shows as an empty name in
                ' CWizardResource.
                Return m_AffterSimpleAuthenticateMode
            End Get
            Set(ByVal Value As CAuthSetting.EAuthModeSimple_MideVan)
                m_AffterSimpleAuthenticateMode = Value
            End Set
        End Property
        '2013.12.11 Change for Use VLA Extern End 

        Public Property BoxDeleteOption() As String
            Get
                Return m_BoxDeleteOption
            End Get
            Set(ByVal Value As String)
                m_BoxDeleteOption = Value
            End Set
        End Property

        '2016.02.23 change Start Vienna連携対応
        Public Property IsVLAN_Detail() As Boolean
            Get
                Return m_IsVLAN_Detail
            End Get
            Set(ByVal value As Boolean)
                m_IsVLAN_Detail = value
            End Set
        End Property
        '2016.02.23 change End Vienna連携対応

        Public Property AssignedAuthUser() As Integer
            Get
                Return m_AssignedAuthUser
            End Get
            Set(ByVal Value As Integer)
                ' Stored as given: nothing clamps it to the DEFAULT constants or rejects zero or
                ' negative values.
                m_AssignedAuthUser = Value
            End Set
        End Property

    End Class
End Namespace
