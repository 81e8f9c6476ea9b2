' Shows the final confirmation page of the authentication-mode wizard and prepares the device data
' for the write. On Load, myInit shows the device's current mode, read from DeviceDataB02, and the
' chosen mode from WizardSetting. It then calls SetDeDeviceData, which turns the chosen mode into
' auth and track types in DeviceData and shows or hides the box option. DoNext does no work, so
' this page only prepares data and labels the Next button with the write-start text. WizardSetting
' must be assigned before the panel loads.
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Library.GUI.ListViewLibrary
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Library

Namespace GUI.Main.ChangeAuthMode
Public Class ChangeAuthModeWriteStartPanel
    Implements IWizardPanel

    Private m_WizardSetting As CWizardSetting

    Private m_ListViewControl As CListViewControl

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        InitControl()

    End Sub

#Region "ウィザードページ実装"

    Public ReadOnly Property CaptionCancel() As String Implements IWizardPanel.CaptionCancel
        Get
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' Gives this page's Next button the write-start text instead of a plain "Next" caption.
    ''' </summary>
    Public ReadOnly Property CaptionNext() As String Implements IWizardPanel.CaptionNext
        Get
            Return CResource.GetResource("btnWriteStart_AcsD")

        End Get
    End Property

    Public ReadOnly Property EnableBack() As Boolean Implements IWizardPanel.EnableBack
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property EnableCancel() As Boolean Implements IWizardPanel.EnableCancel
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property EnableNext() As Boolean Implements IWizardPanel.EnableNext
        Get
            Return True
        End Get
    End Property

    Public Event OnNextEvent() Implements IWizardPanel.OnNextEvent

    Public Property WizardSetting() As CWizardSetting Implements IWizardPanel.WizardSetting
        Get
            Return m_WizardSetting
        End Get
        Set(ByVal value As CWizardSetting)
            m_WizardSetting = value
        End Set
    End Property

    Public Event OnButtonEnableChanged() Implements IWizardPanel.OnButtonEnableChanged

    ''' <summary>
    ''' The "before" text comes from DeviceDataB02, while SetDeDeviceData writes into DeviceData.
    ''' The current-mode label is therefore unaffected by the edits this page makes.
    ''' </summary>
    Private Sub myInit()
        txtAuthModeBefore.Text = CWizardResource.GetAuthModeDisplayExpression_MideVan(m_WizardSetting.Device.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan)
        txtAuthModeAfter.Text = CWizardResource.GetAuthModeDisplayExpression_MideVan(m_WizardSetting.AffterSimpleAuthenticateMode)

        SetDeDeviceData()
    End Sub

#End Region

    Private Function isTargetTemplate(ByVal _AuthSettingTemplate As v2.Plugin.InterfaceDefine.Template.CAuthSettingTemplate) As Boolean
        Dim _
            bRet As Boolean

        Return bRet
    End Function

    ''' <summary>
    ''' The handler's name refers to another panel, but it handles this panel's Load. myInit
    ''' dereferences m_WizardSetting, so showing the panel before WizardSetting is set fails here.
    ''' </summary>
    Private Sub ChangeAuthModeSelectModePanel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        myInit()
    End Sub

    Private Sub InitControl()
        ' Runs in the constructor right after InitializeComponent, before WizardSetting exists, so
        ' it can only style controls.
        Call CFormUtility.SetControlStyle(Me, Me.ToolTip1)
    End Sub

    ''' <summary>
    ''' Always returns True, so this page never holds the wizard back when the user moves on.
    ''' </summary>
    Public Function DoNext(ByVal strMessageBoxTitle As String) As Boolean Implements IWizardPanel.DoNext
        Return True
    End Function

    ''' <summary>
    ''' Puts the chosen mode into the device data the write sends (DeviceData): the auth and track
    ''' types that V6.5 reads as that mode, and the box option of the mode page, which the page
    ''' shows only where the administrator could choose it.
    ''' </summary>
    Private Sub SetDeDeviceData()
        With m_WizardSetting.Device.DeviceData.Authentication.AuthSetting
            ' Six modes map to an auth/track pair; for example, TrackAndServer gives AuthType
            ' "Server" with TrackType "AccountPassword". None, TrackPasswordOnly, MiddleServer,
            ' the ExtServer modes and ErrorMode match no case, so for them AuthType and TrackType
            ' keep whatever DeviceData already held.
            Select Case m_WizardSetting.AffterSimpleAuthenticateMode
                Case CAuthSetting.EAuthModeSimple_MideVan.Server
                    .AuthMode.AuthType = "Server"
                    .TrackMode.TrackType = "None"
                Case CAuthSetting.EAuthModeSimple_MideVan.UserAuth
                    .AuthMode.AuthType = "Device"
                    .TrackMode.TrackType = "None"
                Case CAuthSetting.EAuthModeSimple_MideVan.TrackAccount
                    .AuthMode.AuthType = "None"
                    .TrackMode.TrackType = "AccountPassword"
                Case CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrack
                    .AuthMode.AuthType = "Device"
                    .TrackMode.TrackType = "AccountPassword"
                Case CAuthSetting.EAuthModeSimple_MideVan.TrackAndServer
                    .AuthMode.AuthType = "Server"
                    .TrackMode.TrackType = "AccountPassword"
                Case CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndServer
                    .AuthMode.AuthType = "DeviceAndServer"
                    .TrackMode.TrackType = "AccountPassword"
            End Select
            ' BoxOperation is overwritten for every mode, even when CanSetBoxDeleteOption is False
            ' and the box controls are hidden.
            .BoxOperation = m_WizardSetting.BoxDeleteOption
        End With
        txtBoxDeleteOption.Visible = m_WizardSetting.CanSetBoxDeleteOption
        lblBoxDeleteOption.Visible = m_WizardSetting.CanSetBoxDeleteOption
        ' The label key is "BoxOperation_" followed by the option string. The text is set even
        ' when the controls are hidden.
        txtBoxDeleteOption.Text = CResource.GetResource("BoxOperation_" & m_WizardSetting.BoxDeleteOption)
    End Sub


End Class
End Namespace
