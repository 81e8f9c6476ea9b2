' Final "write start" page of the authentication-mode wizard. When it loads, it shows the current
' and the chosen mode, then rewrites the shared wizard setting's DeviceData for the chosen mode.
' SetDeDeviceData picks an auth template by list index and converts it into a new AuthSetting. It
' then applies the server type strings, a cap on assigned users, the external-server allocation,
' server settings copied from DeviceDataB02, and the box handling option. The host must assign
' WizardSetting before Load fires, because all of this reads it.
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Library
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device
Imports DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V20toV62.UserAuth
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth

Namespace GUI.Main.ChangeAuthMode
    ''' <summary>
    ''' Wizard page whose enable flags are all constant True. Only the Next caption comes from a
    ''' resource lookup.
    ''' </summary>
    Public Class ChangeAuthModeWriteStartPanel
        Inherits System.Windows.Forms.UserControl
        Implements IWizardPanel

        ''' <summary>
        ''' Called only from Load. The "before" text comes from DeviceDataB02 and the "after" text
        ''' from the mode chosen in the wizard, while SetDeDeviceData writes into DeviceData.
        ''' </summary>
        Private Sub myInit()
            '装置情報表示書き換え
            txtAuthModeBefore.Text = CWizardResource.GetAuthModeDisplayExpression_MideVan(m_WizardSetting.Device.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan)
            txtAuthModeAfter.Text = CWizardResource.GetAuthModeDisplayExpression_MideVan(m_WizardSetting.AffterSimpleAuthenticateMode)
            '新しい認証モードを書き込む
            SetDeDeviceData()
            Return

        End Sub
        Private Function isTargetTemplate(ByVal _AuthSettingTemplate As Global.DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Template.CAuthSettingTemplate) As Boolean

            Return False

        End Function
        ''' <summary>
        ''' Despite its name, this handles this control's own Load event. The device rewrite
        ''' therefore happens when the page is shown, not in DoNext.
        ''' </summary>
        Private Sub ChangeAuthModeSelectModePanel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
            myInit()
        End Sub
        Private Sub InitControl()

            ' Runs from the constructor after InitializeComponent, so ToolTip1 and the child
            ' controls already exist when the shared style is applied.
            Call CFormUtility.SetControlStyle(Me, Me.ToolTip1)

        End Sub
        ''' <summary>
        ''' Always allows moving on and ignores the title argument; the data for the write was
        ''' already prepared during Load.
        ''' </summary>
        Public Function DoNext(ByVal strMessageBoxTitle As String) As Boolean Implements IWizardPanel.DoNext

            Return True
        End Function
        ''' <summary>
        ''' Replaces DeviceData.Authentication.AuthSetting with a template-based setting for
        ''' AffterSimpleAuthenticateMode, then adjusts user counts, allocation, server settings and
        ''' box handling on it. The step order matters, because the user-count cap and the
        ''' allocation logic both read values written by the Select Case.
        ''' </summary>
        Private Sub SetDeDeviceData()


            ' These defaults are used only as fallbacks, when MaxEntry or ExtServerAllocation does
            ' not parse or is below 1.
            Const DEFAULT_LIMIT_USER_CNT As Integer = 1000
            Const DEFAULT_LIMIT_ALLOC_CNT As Integer = 300
            Const DEFAULT_OTHER_LIMIT_USER_CNT As Integer = 100
            Const DEFAULT_OTHER_LIMIT_ALLOC_CNT As Integer = 30
            '機種によって上限が異なるため、仮決めで上限決定として設定
            Dim iUserCount As Integer = 0
            Dim iAllocCount As Integer = 0
            ' Devices with IsUserControlCnt True fall back to 1000 users and 300 allocations; all
            ' other devices fall back to 100 and 30.
            If (m_WizardSetting.Device.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.AppOption.IsUserControlCnt = True) Then
                iUserCount = DEFAULT_LIMIT_USER_CNT
                iAllocCount = DEFAULT_LIMIT_ALLOC_CNT
            Else
                iUserCount = DEFAULT_OTHER_LIMIT_USER_CNT
                iAllocCount = DEFAULT_OTHER_LIMIT_ALLOC_CNT
            End If

            ' retUserCount receives the parsed AssignedAuthUser, and retAllocCount receives the
            ' maximum from CUser.GetMaxCount.
            Dim retUserCount As Integer
            Dim retAllocCount As Integer


            '認証モードに応じてNewDeviceにデータをコピー

            Dim _AuthSettingTemplate As Global.DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Template.CAuthSettingTemplate
            ' Template index by mode: 0 for UserAuth, Server, UserAuthAndServer, MiddleServer and
            ' UserAuthAndExtServer; 1 for UserAuthAndTrack, TrackAndServer,
            ' UserAuthAndTrackAndServer and UserAuthAndTrackAndExtServer; 2, 3 and 4 for
            ' TrackAccount, TrackPasswordOnly and None. A mode with no matching case leaves
            ' AuthSetting as it was.
            Select Case (m_WizardSetting.AffterSimpleAuthenticateMode)
                Case Global.DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuth  'ユーザ名とパスワードによる認証
                    _AuthSettingTemplate = m_WizardSetting.AuthTemplateList(0)

                    ' Each case replaces the whole AuthSetting object, so any earlier values on it
                    ' are lost unless a later step restores them. The following lines then
                    ' override AuthMode fields for the specific mode.
                    m_WizardSetting.Device.DeviceData.Authentication.AuthSetting = Global.DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V20toV62.UserAuth.CAuthSetting.ConvertItem(_AuthSettingTemplate.Template, Nothing, m_WizardSetting.Device.IsMonoMachine)
                Case Global.DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrack 'ユーザ認証(パスワードのみ)
                    _AuthSettingTemplate = m_WizardSetting.AuthTemplateList(1)
                    m_WizardSetting.Device.DeviceData.Authentication.AuthSetting = Global.DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V20toV62.UserAuth.CAuthSetting.ConvertItem(_AuthSettingTemplate.Template, Nothing, m_WizardSetting.Device.IsMonoMachine)
                    ' Only the modes that set AssignedAuthUser from the wizard take the user's
                    ' count. In the other modes the value comes from the converted template, and
                    ' the cap below still applies to it.
                    m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.AssignedAuthUser = m_WizardSetting.AssignedAuthUser.ToString

                Case Global.DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAccount  'カード認証(パスワード入力時)
                    _AuthSettingTemplate = m_WizardSetting.AuthTemplateList(2)
                    m_WizardSetting.Device.DeviceData.Authentication.AuthSetting = Global.DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V20toV62.UserAuth.CAuthSetting.ConvertItem(_AuthSettingTemplate.Template, Nothing, m_WizardSetting.Device.IsMonoMachine)
                Case Global.DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackPasswordOnly   'カード認証(パスワード入力なし)
                    _AuthSettingTemplate = m_WizardSetting.AuthTemplateList(3)
                    m_WizardSetting.Device.DeviceData.Authentication.AuthSetting = Global.DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V20toV62.UserAuth.CAuthSetting.ConvertItem(_AuthSettingTemplate.Template, Nothing, m_WizardSetting.Device.IsMonoMachine)
                Case Global.DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.None 'なし（認証しない）
                    _AuthSettingTemplate = m_WizardSetting.AuthTemplateList(4)
                    m_WizardSetting.Device.DeviceData.Authentication.AuthSetting = Global.DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V20toV62.UserAuth.CAuthSetting.ConvertItem(_AuthSettingTemplate.Template, Nothing, m_WizardSetting.Device.IsMonoMachine)
                Case Global.DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.Server  '外部認証サーバーによる認証
                    _AuthSettingTemplate = m_WizardSetting.AuthTemplateList(0)
                    m_WizardSetting.Device.DeviceData.Authentication.AuthSetting = Global.DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V20toV62.UserAuth.CAuthSetting.ConvertItem(_AuthSettingTemplate.Template, Nothing, m_WizardSetting.Device.IsMonoMachine)
                    ' Server shares template 0 with UserAuth, and differs only in this AuthType
                    ' override.
                    m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.AuthType = "Server"

                Case Global.DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAndServer '認証サーバー(パスワードのみ)
                    _AuthSettingTemplate = m_WizardSetting.AuthTemplateList(1)
                    m_WizardSetting.Device.DeviceData.Authentication.AuthSetting = Global.DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V20toV62.UserAuth.CAuthSetting.ConvertItem(_AuthSettingTemplate.Template, Nothing, m_WizardSetting.Device.IsMonoMachine)
                    m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.AuthType = "Server"
                    m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.AssignedAuthUser = m_WizardSetting.AssignedAuthUser.ToString
                Case Global.DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndServer  '本体認証・外部認証サーバー認証
                    _AuthSettingTemplate = m_WizardSetting.AuthTemplateList(0)
                    m_WizardSetting.Device.DeviceData.Authentication.AuthSetting = Global.DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V20toV62.UserAuth.CAuthSetting.ConvertItem(_AuthSettingTemplate.Template, Nothing, m_WizardSetting.Device.IsMonoMachine)
                    ' Combined device and server modes set both AuthType and DefaultAuthType. The
                    ' literal strings are written exactly as shown, so they must match what the
                    ' device data expects.
                    m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.AuthType = "DeviceAndServer"
                    m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.DefaultAuthType = "Server"
                Case Global.DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndServer
                    _AuthSettingTemplate = m_WizardSetting.AuthTemplateList(1)
                    m_WizardSetting.Device.DeviceData.Authentication.AuthSetting = Global.DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V20toV62.UserAuth.CAuthSetting.ConvertItem(_AuthSettingTemplate.Template, Nothing, m_WizardSetting.Device.IsMonoMachine)
                    m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.AuthType = "DeviceAndServer"
                    m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.DefaultAuthType = "Server"
                    m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.AssignedAuthUser = m_WizardSetting.AssignedAuthUser.ToString
                Case Global.DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.MiddleServer
                    _AuthSettingTemplate = m_WizardSetting.AuthTemplateList(0)
                    m_WizardSetting.Device.DeviceData.Authentication.AuthSetting = Global.DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V20toV62.UserAuth.CAuthSetting.ConvertItem(_AuthSettingTemplate.Template, Nothing, m_WizardSetting.Device.IsMonoMachine)
                    m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.AuthType = "MiddleServer"
                    ' The three external-server modes set DefaultAuthType to "ExtentionServer" and
                    ' are the only ones that enter the allocation block below.
                    m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.DefaultAuthType = "ExtentionServer"
                Case Global.DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndExtServer
                    _AuthSettingTemplate = m_WizardSetting.AuthTemplateList(0)
                    m_WizardSetting.Device.DeviceData.Authentication.AuthSetting = Global.DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V20toV62.UserAuth.CAuthSetting.ConvertItem(_AuthSettingTemplate.Template, Nothing, m_WizardSetting.Device.IsMonoMachine)
                    m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.AuthType = "DeviceAndExtServer"
                    m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.DefaultAuthType = "ExtentionServer"
                Case Global.DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer
                    _AuthSettingTemplate = m_WizardSetting.AuthTemplateList(1)
                    m_WizardSetting.Device.DeviceData.Authentication.AuthSetting = Global.DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V20toV62.UserAuth.CAuthSetting.ConvertItem(_AuthSettingTemplate.Template, Nothing, m_WizardSetting.Device.IsMonoMachine)
                    m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.AuthType = "DeviceAndExtServer"
                    m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.DefaultAuthType = "ExtentionServer"
                    m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.AssignedAuthUser = m_WizardSetting.AssignedAuthUser.ToString

            End Select
            ' Caps AssignedAuthUser at CUser.GetMaxCount for every mode, but only when the value
            ' parses as an integer; non-numeric text is left alone. For example, "500" with a
            ' maximum of 300 becomes "300". This runs before the block below, and that block
            ' overwrites the value for UserAuthAndExtServer without checking it again.
            If Int32.TryParse(m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.AssignedAuthUser, retUserCount) = True Then
                ' GetMaxCount is given the Authentication whose AuthSetting was just replaced by
                ' the Select Case.
                retAllocCount = Utility.CUser.GetMaxCount(m_WizardSetting.Device.DeviceData.Authentication)
                If retUserCount > retAllocCount Then
                    m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.AssignedAuthUser = retAllocCount.ToString
                End If
            End If

            '外部業務アプリケーションは予約済みの100～300を自動で割り当てる。
            If m_WizardSetting.AffterSimpleAuthenticateMode = Global.DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.MiddleServer _
            OrElse m_WizardSetting.AffterSimpleAuthenticateMode = Global.DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndExtServer _
            OrElse m_WizardSetting.AffterSimpleAuthenticateMode = Global.DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer Then
                'ExtServerAllocationを引き継ぐ
                m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.ExtServerAllocation = m_WizardSetting.Device.DeviceDataB02.Authentication.AuthSetting.AuthMode.ExtServerAllocation
                ' Example: MaxEntry "0" or "abc" on a device with IsUserControlCnt True gives iMax
                ' = 1000, while MaxEntry "500" keeps 500.
                Dim iMax As Integer = -1
                Dim iAllocation As Integer = -1
                If Int32.TryParse(m_WizardSetting.Device.DeviceDataB02.Authentication.AuthCapability.MaxEntry, iMax) = True Then
                    '上限数が1より小さい場合、デフォルト値を設定,パース失敗
                    If iMax < 1 Then
                        iMax = iUserCount
                    End If
                Else
                    iMax = iUserCount
                End If
                ' When the carried-over allocation is unusable, the default is written back to the
                ' setting too. After this If, ExtServerAllocation therefore always parses to 1 or
                ' more.
                If Int32.TryParse(m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.ExtServerAllocation, iAllocation) = True Then
                    If iAllocation < 1 Then
                        iAllocation = iAllocCount
                        m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.ExtServerAllocation = iAllocation.ToString
                    End If
                Else
                    iAllocation = iAllocCount
                    m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.ExtServerAllocation = iAllocation.ToString
                End If

                'ローカルユーザは、上限数-指定外部アプリケーション割り当て数
                If m_WizardSetting.AffterSimpleAuthenticateMode = Global.DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndExtServer Then
                    ' Example: iMax 1000 and iAllocation 300 give AssignedAuthUser "700". This
                    ' value comes after the GetMaxCount cap above, so it is not capped again.
                    m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.AssignedAuthUser = (iMax - iAllocation).ToString
                    'IDMタイプは、指定外部アプリケーション割り当て数は入力枠が無いので、同じ値を指定する
                    m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.ExtServerAllocation = iAllocation.ToString
                ElseIf m_WizardSetting.AffterSimpleAuthenticateMode = Global.DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.MiddleServer Then

                End If

            End If

            '外部サービスパラメータをコピー。すでに値があるものを利用しているので、内容を上書き
            m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting = m_WizardSetting.Device.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.Copy
            ' Every mode ends with IsPublicUser False and BoxOperation copied from
            ' BoxDeleteOption. This is done even when CanSetBoxDeleteOption is False and the box
            ' controls are hidden.
            m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.IsPublicUser = False
            m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.BoxOperation = m_WizardSetting.BoxDeleteOption
            'ボックスの処理方法
            If m_WizardSetting.CanSetBoxDeleteOption = False Then
                Me.txtBoxDeleteOption.Visible = False
                Me.lblBoxDeleteOption.Visible = False
            Else
                Me.txtBoxDeleteOption.Visible = True
                Me.lblBoxDeleteOption.Visible = True
                ' Only "Delete" and "Public" put a resource text into the box; any other
                ' BoxOperation value leaves the box text unchanged.
                If m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.BoxOperation = "Delete" Then
                    Me.txtBoxDeleteOption.Text = CResource.GetResource("BoxOperation_Delete", "", "")
                ElseIf m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.BoxOperation = "Public" Then
                    Me.txtBoxDeleteOption.Text = CResource.GetResource("BoxOperation_Public", "", "")
                End If

            End If
            'ボックスの処理方法

        End Sub
        Public Sub New()

            ' この呼び出しは、Windows フォーム デザイナで必要です。
            InitializeComponent()

            ' InitializeComponent() 呼び出しの後で初期化を追加します。
            Call InitControl()
        End Sub
        Public ReadOnly Property CaptionCancel() As String Implements IWizardPanel.CaptionCancel
            Get
                Return ""
            End Get
        End Property
        Public ReadOnly Property CaptionNext() As String Implements IWizardPanel.CaptionNext
            Get
                ' The Next button takes its caption from a resource lookup instead of a default
                ' caption.
                Return CResource.GetResource("btnWriteStart_AcsD", "", "")
            End Get
        End Property
        ''' <summary>
        ''' Back, Cancel and Next are all constant True, so this page never disables a button
        ''' itself.
        ''' </summary>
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
        Public Event OnNextEvent(ByVal bIsFinal As Boolean) Implements IWizardPanel.OnNextEvent

        ''' <summary>
        ''' Assigned by the host before Load. SetDeDeviceData changes this object's Device in place
        ''' rather than replacing the object, so anyone holding the same setting sees the rewritten
        ''' data.
        ''' </summary>
        Private m_WizardSetting As CWizardSetting
        Public Property WizardSetting() As CWizardSetting Implements IWizardPanel.WizardSetting
            Get
                Return m_WizardSetting
            End Get
            Set(ByVal value As CWizardSetting)
                m_WizardSetting = value
            End Set
        End Property
        Public Event OnButtonEnableChanged() Implements IWizardPanel.OnButtonEnableChanged

        Private m_ListViewControl As Global.DRADEVIO.bt.psa.v2.Library.GUI.ListViewLibrary.CListViewControl
    End Class
End Namespace
