' A wizard panel (IWizardPanel) that shows the current and the new authentication mode and, as it
' loads, puts the new mode into the device data to be written. On Load, myInit reads the current
' mode from DeviceDataB02 and the chosen mode from the shared CWizardSetting and shows both as
' text. SetDeDeviceData then turns the chosen mode into auth-type and track-type strings, the
' assigned user count and the box operation on DeviceData. WizardSetting has to be assigned before
' the panel loads, because myInit dereferences it straight away. DoNext performs no further work
' and lets the wizard advance.
Imports DRADEVIO.bt.psa.v2.Library.GUI.ListViewLibrary
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Template
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace GUI.Main.ChangeAuthMode
Public Class ChangeAuthModeWriteStartPanel
    Implements IWizardPanel

    ''' <summary>
    ''' Styling in InitControl runs right after the designer builds the controls, before any setting
    ''' is assigned.
    ''' </summary>
    Public Sub New()
        ' この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        Me.InitControl()
    End Sub

#Region " ボタン表示文字列 "
    ''' <summary>
    ''' Returns an empty caption for Cancel, unlike Next, which takes its caption from a resource.
    ''' </summary>
    Public ReadOnly Property CaptionCancel() As String Implements IWizardPanel.CaptionCancel
        Get
            Return ""
        End Get
    End Property

    Public ReadOnly Property CaptionNext() As String Implements IWizardPanel.CaptionNext
        Get
            ' Next is labelled with the write-start resource text instead of a plain "Next".
            Return Library.CResource.GetResource("btnWriteStart_AcsD", "", "")
        End Get
    End Property
#End Region

#Region " ボタン Enable/Disable "
    ''' <summary>
    ''' Back, Cancel and Next are all fixed at enabled, so OnButtonEnableChanged has no state change
    ''' to report.
    ''' </summary>
    ReadOnly Property EnableBack() As Boolean Implements IWizardPanel.EnableBack
        Get
            Return True
        End Get
    End Property

    ReadOnly Property EnableCancel() As Boolean Implements IWizardPanel.EnableCancel
        Get
            Return True
        End Get
    End Property

    ReadOnly Property EnableNext() As Boolean Implements IWizardPanel.EnableNext
        Get
            Return True
        End Get
    End Property
#End Region

#Region "次へボタン押下イベントハンドラ型"
    ''' <summary>
    ''' Declared for the interface; this panel does not raise it.
    ''' </summary>
    Public Event OnNextEvent(ByVal sender As Object) Implements IWizardPanel.OnNextEvent
#End Region

#Region " 設定コレクション公開パラメータ "
    ''' <summary>
    '''     ''' 設定コレクション
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property WizardSetting() As CWizardSetting Implements IWizardPanel.WizardSetting
        Get
            ' Same instance the other panels and CWizardControl hold, so changes made here reach
            ' ResultDevice.
            Return m_WizardSetting
        End Get
        Set(ByVal Value As CWizardSetting)
            m_WizardSetting = Value
        End Set
    End Property
#End Region

#Region " 画面内部変数(非公開) "
    Private m_WizardSetting As CWizardSetting
#End Region

#Region "パネルボタン変更イベント"
    ''' <summary>
    ''' ボタン変更イベント（標準）
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <remarks></remarks>
    Public Event OnButtonEnableChanged() Implements IWizardPanel.OnButtonEnableChanged
#End Region

    ''' <summary>
    ''' Member Val
    ''' </summary>
    ''' <remarks></remarks>
    Private m_ListViewControl As CListViewControl

    ''' <summary>
    ''' The "before" text needs Device, and the "after" text and the write step need WizardSetting;
    ''' a Nothing setting fails here on Load.
    ''' </summary>
    Private Sub myInit()

        ' The current mode comes from DeviceDataB02, which is not the DeviceData object
        ' SetDeDeviceData writes, so the "before" text is not overwritten.
        txtAuthModeBefore.Text = CWizardResource.GetAuthModeDisplayExpression_MideVan(m_WizardSetting.Device.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan)

        ' If no earlier step set the new mode, it is still ErrorMode and this box stays
        ' empty.
        txtAuthModeAfter.Text = CWizardResource.GetAuthModeDisplayExpression_MideVan(m_WizardSetting.AffterSimpleAuthenticateMode)

        ' Writes the device data only after both texts are shown, from the same
        ' AffterSimpleAuthenticateMode value.
        SetDeDeviceData()

    End Sub

    '''<summary>
    '''    テンプレートの精査
    ''' </summary>
    ''' <param name="_AuthSettingTemplate">認証設定テンプレート</param>
    ''' <returns>該当機種の時に、True、違う場合、falseを返却する
    ''' </returns>
    ''' <remarks></remarks>
    Private Function isTargetTemplate( _
                                        ByVal _AuthSettingTemplate As CAuthSettingTemplate _
                                         ) As Boolean
    End Function

    ''' <summary>
    ''' Despite its name, this handles this panel's own Load event, so the data is written each time
    ''' the panel loads.
    ''' </summary>
    Private Sub ChangeAuthModeSelectModePanel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.myInit()

    End Sub

    ''' <summary>
    ''' 画面を表示する時のコントロール初期化<br></br>
    ''' </summary>
    Private Sub InitControl()
        '' 画面上のコントロールの置き方等を適用        
        Library.CFormUtility.SetControlStyle(Me, Me.ToolTip1)
    End Sub

    ''' <summary>
    ''' Always returns True without checks; the device data was already set on Load.
    ''' </summary>
    Public Function DoNext(strMessageBoxTitle As String) As Boolean Implements IWizardPanel.DoNext
        Return True
    End Function
    ''' <summary>
    ''' Sets the new mode in the data to write (DeviceData): the auth and track types by which
    ''' V6.7's CAuthSetting reads that mode back, its count of users, and the box option the mode
    ''' page chose.
    ''' </summary>
    Private Sub SetDeDeviceData()
        ' Both start at "None", so None, ErrorMode and any value not listed below write None for
        ' both auth type and track type.
        Dim strAuthType As String = "None"
        Dim strTrackType As String = "None"
        ' Example: TrackAndServer gives auth type "Server" and track type
        ' "OnWithUserAuthentication", while TrackAccount leaves auth type "None" and sets track
        ' type "AccountPassword".
        Select Case m_WizardSetting.AffterSimpleAuthenticateMode
            Case v4.DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuth
                strAuthType = "Device"
            Case v4.DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrack
                strAuthType = "Device" : strTrackType = "OnWithUserAuthentication"
            Case v4.DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAccount
                strTrackType = "AccountPassword"
            Case v4.DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackPasswordOnly
                strTrackType = "Password"
            Case v4.DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.Server
                strAuthType = "Server"
            Case v4.DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAndServer
                strAuthType = "Server" : strTrackType = "OnWithUserAuthentication"
            Case v4.DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndServer
                strAuthType = "DeviceAndServer"
            Case v4.DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndServer
                strAuthType = "DeviceAndServer" : strTrackType = "OnWithUserAuthentication"
            Case v4.DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.MiddleServer
                strAuthType = "MiddleServer"
            Case v4.DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndExtServer
                strAuthType = "DeviceAndExtServer"
            Case v4.DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer
                strAuthType = "DeviceAndExtServer" : strTrackType = "OnWithUserAuthentication"
        End Select
        ' The write goes to DeviceData, the object that is written to the device; DeviceDataB02
        ' keeps the old mode for the "before" text.
        With m_WizardSetting.Device.DeviceData.Authentication.AuthSetting
            .AuthMode.AuthType = strAuthType
            ' Example: UserAuthAndTrack has both types set, so AssignedAuthUser is written, while
            ' Server has track type None and leaves the existing value in place.
            .TrackMode.TrackType = strTrackType
            ' A mode with users and tracks takes the wizard's count of users on the device, as 170's,
            ' 176's and 035's pages set it.
            If strAuthType <> "None" AndAlso strTrackType <> "None" Then .AuthMode.AssignedAuthUser = m_WizardSetting.AssignedAuthUser.ToString
            ' Set whatever CanSetBoxDeleteOption says, so a Nothing option is also copied.
            .BoxOperation = m_WizardSetting.BoxDeleteOption
        End With
        ' Visibility follows the setting, while the text below depends only on the option's value.
        txtBoxDeleteOption.Visible = m_WizardSetting.CanSetBoxDeleteOption
        lblBoxDeleteOption.Visible = m_WizardSetting.CanSetBoxDeleteOption
        ' The text is filled only for "Delete" or "Public", from the key "BoxOperation_" plus the
        ' value, such as "BoxOperation_Delete"; any other value leaves the designer text
        ' unchanged.
        If m_WizardSetting.BoxDeleteOption = "Delete" OrElse m_WizardSetting.BoxDeleteOption = "Public" Then
            txtBoxDeleteOption.Text = Library.CResource.GetResource("BoxOperation_" & m_WizardSetting.BoxDeleteOption, "", "")
        End If
    End Sub
End Class
End Namespace
