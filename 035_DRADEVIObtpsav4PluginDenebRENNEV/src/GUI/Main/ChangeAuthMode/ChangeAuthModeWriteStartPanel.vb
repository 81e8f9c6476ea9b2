' Builds the confirmation step of an authentication-mode change wizard. On Load it shows the
' current and requested modes, then prepares the authentication settings meant for the device. All
' data comes from, and is written back to, the CWizardSetting held in WizardSetting. The requested
' mode picks a template from AuthTemplateList, which is converted into a new AuthSetting; per-mode
' fields, entry counts, server settings and the box option are then applied on top, some copied
' from the DeviceDataB02 side. IsVLAN_Detail decides whether DeviceData or DeviceDataVLAN is
' filled; both routines use the same step order. DoNext performs no check, so Next accepts
' whatever Load prepared.
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.Common
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Utility
Imports InterfaceDefine = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DeviceDS = DRADEVIO.bt.psa.v4.DataObjectV71

Namespace GUI.Main.ChangeAuthMode
''' <summary>
''' Keeps no data of its own apart from the CWizardSetting reference. Every value it prepares is
''' written into objects reachable from that setting, not into a copy held by the panel.
''' </summary>
Public Class ChangeAuthModeWriteStartPanel
	Implements IWizardPanel

#Region " Windows フォーム デザイナで生成されたコード "

	''' <summary>
	''' InitControl must run after InitializeComponent, because the controls it styles, including
	''' ToolTip1, are only created there.
	''' </summary>
	Public Sub New()
		MyBase.New()

		'この呼び出しは Windows フォーム デザイナで必要です。
		InitializeComponent()

		'InitializeComponent() 呼び出しの後で初期化を追加します
		Call InitControl()
	End Sub

#End Region

#Region " IWizardPanel インタフェース "

	'ウィザード選択画面のボタン設定
	Public ReadOnly Property CaptionCancel() As String Implements IWizardPanel.CaptionCancel
		Get
			Return ""
		End Get
	End Property
	''' <summary>
	''' The Next button caption comes from resource key btnWriteStart_AcsD, while the Cancel caption
	''' above is left empty.
	''' </summary>
	Public ReadOnly Property CaptionNext() As String Implements IWizardPanel.CaptionNext
		Get
            Return CResource.GetResource("btnWriteStart_AcsD", "", "")
        End Get
	End Property
	'ウィザードのボタン制御
	Public ReadOnly Property EnableBack() As Boolean Implements IWizardPanel.EnableBack
		Get
			' Back, Cancel and Next are fixed to enabled, because this panel has no input that
			' could make it invalid; this matches DoNext always returning True.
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
	'ウィザード内容
	'Nextが押されたときに発生するイベント
	Public Event OnNextEvent As IWizardPanel.OnNextEventEventHandler Implements IWizardPanel.OnNextEvent
	'ユーザの情報
	Public Property WizardSetting() As CWizardSetting Implements IWizardPanel.WizardSetting
		Get
			Return m_WizardSetting
		End Get
		Set(ByVal Value As CWizardSetting)
			m_WizardSetting = Value
		End Set
	End Property
	Private m_WizardSetting As CWizardSetting
	'ボタンのイネーブル設定が変わった場合に発生するイベント
	Public Event OnButtonEnableChanged As IWizardPanel.OnButtonEnableChangedEventHandler Implements IWizardPanel.OnButtonEnableChanged
#End Region

    ' リストビューコントロール
	Private m_ListViewControl As DRADEVIO.bt.psa.v2.Library.GUI.ListViewLibrary.CListViewControl

#Region "初期化"

	''' <summary>
	''' 初期化処理
	''' </summary>
	Private Sub myInit()
        ' The before text is always read from the B02 side, and the after text from
        ' AffterSimpleAuthenticateMode. Only the target of the write differs: the VLAN branch
        ' fills DeviceDataVLAN from DeviceDataB02VLAN, and the other branch fills DeviceData from
        ' DeviceDataB02.
        If m_WizardSetting.IsVLAN_Detail Then
            txtAuthModeBefore.Text = CWizardResource.GetAuthModeDisplayExpression_MideVan(m_WizardSetting.Device.DeviceDataB02VLAN.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan)
            txtAuthModeAfter.Text = CWizardResource.GetAuthModeDisplayExpression_MideVan(m_WizardSetting.AffterSimpleAuthenticateMode)
            Call SetDeDeviceDataVLAN()
        Else
            txtAuthModeBefore.Text = CWizardResource.GetAuthModeDisplayExpression_MideVan(m_WizardSetting.Device.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan)
            txtAuthModeAfter.Text = CWizardResource.GetAuthModeDisplayExpression_MideVan(m_WizardSetting.AffterSimpleAuthenticateMode)
            Call SetDeDeviceData()
        End If
    End Sub

    ''' <summary>
    ''' 対象のテンプレート化判断
    ''' </summary>
    Private Function isTargetTemplate(ByVal _AuthSettingTemplate As InterfaceDefine.Template.CAuthSettingTemplate) As Boolean

    End Function

	''' <summary>
	''' 読込
	''' </summary>
	Private Sub ChangeAuthModeSelectModePanel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' All display text and device data are built from the Load handler, not from the
        ' constructor. WizardSetting is only reliably assigned after construction, and myInit
        ' needs it.
        Call myInit()

    End Sub

    ''' <summary>
    ''' コントロール初期化
    ''' </summary>
    Private Sub InitControl()

        ' Applies the shared control styling of CFormUtility to this panel and its tooltip
        ' component. This runs once, from the constructor.
        Call CFormUtility.SetControlStyle(Me, ToolTip1)

    End Sub
#End Region

#Region "データ設定"

	''' <summary>
	''' 次へがクリックされたときの検証
	''' </summary>
    Public Function DoNext(ByVal strMessageBoxTitle As String) As Boolean Implements IWizardPanel.DoNext

        ' No validation is done here. The settings were already prepared during Load, so Next
        ' always proceeds and the strMessageBoxTitle argument is not used.
        Return True

    End Function

    ''' <summary>
    ''' DeDeviceDataへの設定
    ''' </summary>
    Private Sub SetDeDeviceData()

        ' Assigned and read only inside the matching Case. When no Case matches, it stays Nothing
        ' and nothing after the Select reads it.
        Dim _AuthSettingTemplate As InterfaceDefine.Template.CAuthSettingTemplate = Nothing

        ' These values are fallbacks, used only in the server-with-track block below when the device
        ' gives no usable MaxEntry or allocation. TrackAccount halves the total, to 500
        ' instead of 1000, or 50 instead of 100. The allocation fallback is 300 with
        ' IsUserControlCnt and 30 without.
        Dim MaxCountGakka As Integer = 0
        Dim MaxUserControlCount As Integer = 0
        ' 2009/05/20 List B02 S
        If m_WizardSetting.AffterSimpleAuthenticateMode = DeviceDS.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAccount Then
            ' 学課モードの場合

            If m_WizardSetting.Device.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.AppOption.IsUserControlCnt Then

                MaxCountGakka = 500
                MaxUserControlCount = 300

            Else

                MaxCountGakka = 50
                MaxUserControlCount = 30

            End If
        Else

            ' オーナー登録などの通常モードの場合

            If m_WizardSetting.Device.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.AppOption.IsUserControlCnt Then

                MaxCountGakka = 1000
                MaxUserControlCount = 300

            Else

                MaxCountGakka = 100
                MaxUserControlCount = 30

            End If
        End If

        ' 2009/05/20 List B02 E

        Select Case m_WizardSetting.AffterSimpleAuthenticateMode

            Case DeviceDS.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuth

                ' ConvertItem builds a new AuthSetting that replaces the old one. Every field a
                ' Case sets must therefore come after this assignment, or it would be lost.
                ' AuthTemplateList must hold the index each mode uses: 0 for UserAuth and the
                ' server modes without track, 1 for UserAuthAndTrack and the server modes with
                ' track. A mode that matches no Case keeps the existing
                ' AuthSetting, and the steps below edit it as it stands.
                _AuthSettingTemplate = m_WizardSetting.AuthTemplateList(0)

                ' MFPへの設定を行う情報作成
                m_WizardSetting.Device.DeviceData.Authentication.AuthSetting = DataConvertV71.UnityToUnity.V20toV71.UserAuth.CAuthSetting.ConvertItem( _
                                                                                _AuthSettingTemplate.Template, Nothing, m_WizardSetting.Device.IsMonoMachine)
            ' Same conversion as UserAuth, but using the track template at index 1. The wizard's
            ' AssignedAuthUser count is then stored as text; it is checked against GetMaxCount
            ' below.
            Case DeviceDS.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrack

                _AuthSettingTemplate = m_WizardSetting.AuthTemplateList(1)

                ' MFPへの設定を行う情報作成
                m_WizardSetting.Device.DeviceData.Authentication.AuthSetting = DataConvertV71.UnityToUnity.V20toV71.UserAuth.CAuthSetting.ConvertItem( _
                                                                                _AuthSettingTemplate.Template, Nothing, m_WizardSetting.Device.IsMonoMachine)

                ' DeDeviceDataへの反映
                m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.AssignedAuthUser = m_WizardSetting.AssignedAuthUser.ToString

            ' Server-only mode sets just AuthType and leaves AssignedAuthUser as the template
            ' produced it. The numeric limit check below therefore only acts if the template
            ' supplied a number.
            Case DeviceDS.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.Server

                _AuthSettingTemplate = m_WizardSetting.AuthTemplateList(0)

                ' MFPへの設定を行う情報作成
                m_WizardSetting.Device.DeviceData.Authentication.AuthSetting = DataConvertV71.UnityToUnity.V20toV71.UserAuth.CAuthSetting.ConvertItem( _
                                                                                _AuthSettingTemplate.Template, Nothing, m_WizardSetting.Device.IsMonoMachine)

                ' DeDeviceDataへの反映
                m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.AuthType = "Server"

            ' Combines the Server AuthType with the wizard's user count. This is one of the three
            ' modes that later takes part in the MaxEntry and allocation handling.
            Case DeviceDS.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAndServer

                _AuthSettingTemplate = m_WizardSetting.AuthTemplateList(1)

                ' MFPへの設定を行う情報作成
                m_WizardSetting.Device.DeviceData.Authentication.AuthSetting = DataConvertV71.UnityToUnity.V20toV71.UserAuth.CAuthSetting.ConvertItem( _
                                                                                _AuthSettingTemplate.Template, Nothing, m_WizardSetting.Device.IsMonoMachine)

                ' DeDeviceDataへの反映
                m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.AuthType = "Server"
                m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.AssignedAuthUser = m_WizardSetting.AssignedAuthUser.ToString

            ' Device and server authentication together. AuthType names both, and DefaultAuthType
            ' picks Server as the default choice; no user count is written for this mode.
            Case DeviceDS.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndServer

                _AuthSettingTemplate = m_WizardSetting.AuthTemplateList(0)

                ' MFPへの設定を行う情報作成
                m_WizardSetting.Device.DeviceData.Authentication.AuthSetting = DataConvertV71.UnityToUnity.V20toV71.UserAuth.CAuthSetting.ConvertItem( _
                                                                                _AuthSettingTemplate.Template, Nothing, m_WizardSetting.Device.IsMonoMachine)

                ' DeDeviceDataへの反映
                m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.AuthType = "DeviceAndServer"
                m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.DefaultAuthType = "Server"

            Case DeviceDS.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndServer

                _AuthSettingTemplate = m_WizardSetting.AuthTemplateList(1)

                ' MFPへの設定を行う情報作成
                m_WizardSetting.Device.DeviceData.Authentication.AuthSetting = DataConvertV71.UnityToUnity.V20toV71.UserAuth.CAuthSetting.ConvertItem( _
                                                                                _AuthSettingTemplate.Template, Nothing, m_WizardSetting.Device.IsMonoMachine)

                ' DeDeviceDataへの反映
                m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.AuthType = "DeviceAndServer"
                m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.DefaultAuthType = "Server"
                m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.AssignedAuthUser = m_WizardSetting.AssignedAuthUser.ToString

            ' MiddleServer mode pairs AuthType MiddleServer with DefaultAuthType ExtentionServer.
            ' The string is spelled exactly as the device data expects, so it must not be
            ' corrected here.
            Case DeviceDS.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.MiddleServer

                _AuthSettingTemplate = m_WizardSetting.AuthTemplateList(0)

                ' MFPへの設定を行う情報作成
                m_WizardSetting.Device.DeviceData.Authentication.AuthSetting = DataConvertV71.UnityToUnity.V20toV71.UserAuth.CAuthSetting.ConvertItem( _
                                                                                _AuthSettingTemplate.Template, Nothing, m_WizardSetting.Device.IsMonoMachine)

                ' DeDeviceDataへの反映
                m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.AuthType = "MiddleServer"
                m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.DefaultAuthType = "ExtentionServer"

            ' Device plus extension server, without track. AuthType DeviceAndExtServer, and
            ' ExtentionServer as the default.
            Case DeviceDS.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndExtServer

                _AuthSettingTemplate = m_WizardSetting.AuthTemplateList(0)

                ' MFPへの設定を行う情報作成
                m_WizardSetting.Device.DeviceData.Authentication.AuthSetting = DataConvertV71.UnityToUnity.V20toV71.UserAuth.CAuthSetting.ConvertItem( _
                                                                                _AuthSettingTemplate.Template, Nothing, m_WizardSetting.Device.IsMonoMachine)

                ' DeDeviceDataへの反映
                m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.AuthType = "DeviceAndExtServer"
                m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.DefaultAuthType = "ExtentionServer"

            ' The track variant of the extension-server mode. Its AssignedAuthUser set here is
            ' overwritten further down by MaxCount minus the server allocation, so this value only
            ' matters if that step changes.
            Case DeviceDS.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer

                _AuthSettingTemplate = m_WizardSetting.AuthTemplateList(1)

                ' MFPへの設定を行う情報作成
                m_WizardSetting.Device.DeviceData.Authentication.AuthSetting = DataConvertV71.UnityToUnity.V20toV71.UserAuth.CAuthSetting.ConvertItem( _
                                                                                _AuthSettingTemplate.Template, Nothing, m_WizardSetting.Device.IsMonoMachine)

                ' DeDeviceDataへの反映
                m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.AuthType = "DeviceAndExtServer"
                m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.DefaultAuthType = "ExtentionServer"
                m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.AssignedAuthUser = m_WizardSetting.AssignedAuthUser.ToString

        End Select

        ' 最大学課数を超えているかのチェック
        Dim AssignedAuthUser As Integer = 0
        ' AssignedAuthUser is a string, so the limit is only applied when it parses as an integer;
        ' an empty or non-numeric value is left untouched. For example, if the wizard stored
        ' "1200" and CUser.GetMaxCount returns 1000 for the new Authentication, the value becomes
        ' "1000". A value at or below the limit is kept as it was written.
        Dim MaxAuthUser As Integer = 0

        If Integer.TryParse(m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.AssignedAuthUser, AssignedAuthUser) Then

            MaxAuthUser = CUser.GetMaxCount(m_WizardSetting.Device.DeviceData.Authentication)

            If AssignedAuthUser > MaxAuthUser Then
                m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.AssignedAuthUser = MaxAuthUser.ToString
            End If

        End If

        ' 利用できるアプリにより処理を分ける
        If m_WizardSetting.AffterSimpleAuthenticateMode = DeviceDS.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAndServer OrElse _
           m_WizardSetting.AffterSimpleAuthenticateMode = DeviceDS.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndServer OrElse _
           m_WizardSetting.AffterSimpleAuthenticateMode = DeviceDS.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer Then

            ' Carries the server allocation over from the B02 side, so an existing allocation
            ' survives the template conversion. This copy and the count steps below apply only to
            ' the three modes that combine track with a server.
            m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.ExtServerAllocation = _
                m_WizardSetting.Device.DeviceDataB02.Authentication.AuthSetting.AuthMode.ExtServerAllocation

            Dim MaxCount As Integer = -1
            Dim UserCount As Integer = -1

            ' A MaxEntry that does not parse, or that parses to zero or less, falls back to
            ' MaxCountGakka. For example, "0" or an empty string both give 1000 when
            ' IsUserControlCnt is set and the mode is not TrackAccount.
            If Integer.TryParse(m_WizardSetting.Device.DeviceDataB02.Authentication.AuthCapability.MaxEntry, MaxCount) Then

                '取得成功
                '失敗した場合、初期値となる

                If MaxCount < 1 Then
                    MaxCount = MaxCountGakka
                End If
            Else
                MaxCount = MaxCountGakka      ' 初期値の代入
            End If

            ' A fallback allocation is written back as text right away, so the stored string and
            ' UserCount agree. For example, a copied "0" without IsUserControlCnt becomes 30 and
            ' is stored as "30".
            If Integer.TryParse(m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.ExtServerAllocation, UserCount) Then

                '取得成功
                '失敗した場合、初期値となる
                If UserCount < 1 Then
                    UserCount = MaxUserControlCount
                    m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.ExtServerAllocation = UserCount.ToString
                End If
            Else
                UserCount = MaxUserControlCount       ' 初期値の代入
                m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.ExtServerAllocation = UserCount.ToString
            End If

            If m_WizardSetting.AffterSimpleAuthenticateMode = DeviceDS.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer Then

                ' The device-side count is what is left of MaxCount after the server allocation.
                ' For example, with no usable MaxEntry, IsUserControlCnt set and a mode other than
                ' TrackAccount, MaxCount is 1000, and an allocation of 300 leaves "700". This
                ' runs after the GetMaxCount limit above, so that limit does not apply to this
                ' value.
                m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.AssignedAuthUser = (CStr(MaxCount - UserCount))
                ' Rewrites the allocation even when it parsed successfully. This normalises the
                ' stored text to the plain integer form, so "+300" or " 300" is stored as "300".
                m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.ExtServerAllocation = UserCount.ToString

            Else

                Select Case m_WizardSetting.AffterSimpleAuthenticateMode

                    Case DeviceDS.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAndServer

                    Case DeviceDS.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndServer

                End Select
            End If

        End If

        ' サーバ情報のコピー m_WizardSetting.Device.DeviceDataB02 → m_WizardSetting.Device.DeviceData
        m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting = m_WizardSetting.Device.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.Copy()

        ' パブリックユーザの設定はなし
        m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.AuthMode.IsPublicUser = False
        ' ユーザボックス初期化方法を設定
        m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.BoxOperation = m_WizardSetting.BoxDeleteOption

        ' BoxOperation has already been stored above whether or not the option is supported; this
        ' block only decides whether the label and text are shown.
        If Not m_WizardSetting.CanSetBoxDeleteOption Then
            ' V61D21000Z以前の機種は「ボックス初期化方法」を表示しない
            txtBoxDeleteOption.Visible = False
            lblBoxDeleteOption.Visible = False

        Else
            ' 機能を表示
            txtBoxDeleteOption.Visible = True
            lblBoxDeleteOption.Visible = True

            ' Only "Delete" and "Public" change the displayed text. Any other BoxOperation value
            ' leaves txtBoxDeleteOption with whatever text it already had.
            If m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.BoxOperation = "Delete" Then
                ' 「削除する」なら表示メッセージを変更
                Me.txtBoxDeleteOption.Text = CResource.GetResource("BoxOperation_Delete", "", "")

            ElseIf m_WizardSetting.Device.DeviceData.Authentication.AuthSetting.BoxOperation = "Public" Then
                ' 「削除しない(全員が書き込み可能)」表示メッセージを変更
                Me.txtBoxDeleteOption.Text = CResource.GetResource("BoxOperation_Public", "", "")
            End If
        End If
    End Sub

    ''' <summary>
    ''' DeDeviceDataへの設定
    ''' </summary>
    ''' <remarks>書込後の認証モードがVLANだった場合は、こちらのプロシージャを通る</remarks>
    Private Sub SetDeDeviceDataVLAN()

        Dim _AuthSettingTemplate As InterfaceDefine.Template.CAuthSettingTemplate = Nothing

        ' Unlike SetDeDeviceData, the fallbacks below are chosen from the mode before writing, not
        ' from AffterSimpleAuthenticateMode. If the current B02 mode is none of the seven server
        ' modes listed, the totals are 500 or 50; otherwise they are 1000 or 100. The allocation
        ' is 300 or 30 in both branches, depending on IsUserControlCnt. For example, a current
        ' mode of UserAuth with IsUserControlCnt set gives 500 and 300.
        Dim MaxCountGakka As Integer = 0
        Dim MaxUserControlCount As Integer = 0
        ' 2010/10/13 List VLAN対応 S

        ' 書込前の認証モードが新認証(VLAN以外)だった場合にtrue(カウントアップが必要)
        If m_WizardSetting.Device.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan <> DeviceDS.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.Server AndAlso _
           m_WizardSetting.Device.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan <> DeviceDS.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.MiddleServer AndAlso _
           m_WizardSetting.Device.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan <> DeviceDS.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAndServer AndAlso _
           m_WizardSetting.Device.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan <> DeviceDS.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndServer AndAlso _
           m_WizardSetting.Device.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan <> DeviceDS.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndExtServer AndAlso _
           m_WizardSetting.Device.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan <> DeviceDS.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndServer AndAlso _
           m_WizardSetting.Device.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan <> DeviceDS.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer Then

            If m_WizardSetting.Device.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.AppOption.IsUserControlCnt Then

                MaxCountGakka = 500
                MaxUserControlCount = 300

            Else

                MaxCountGakka = 50
                MaxUserControlCount = 30

            End If
        Else

            ' オーナー登録などの通常モードの場合

            If m_WizardSetting.Device.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.AppOption.IsUserControlCnt Then

                MaxCountGakka = 1000
                MaxUserControlCount = 300

            Else

                MaxCountGakka = 100
                MaxUserControlCount = 30

            End If

        End If
        ' 2010/10/13 List VLAN対応 E

        Select Case m_WizardSetting.AffterSimpleAuthenticateMode

            ' Each Case mirrors SetDeDeviceData, with the same template index and the same
            ' AuthType, DefaultAuthType and AssignedAuthUser values. The only difference is that
            ' the result goes into DeviceDataVLAN, so a change to one mode's fields has to be made
            ' in both methods.
            Case DeviceDS.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuth

                _AuthSettingTemplate = m_WizardSetting.AuthTemplateList(0)

                ' MFPへの設定を行う情報作成
                m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting = DataConvertV71.UnityToUnity.V20toV71.UserAuth.CAuthSetting.ConvertItem( _
                                                                                _AuthSettingTemplate.Template, Nothing, m_WizardSetting.Device.IsMonoMachine)
            Case DeviceDS.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrack

                _AuthSettingTemplate = m_WizardSetting.AuthTemplateList(1)

                ' MFPへの設定を行う情報作成
                m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting = DataConvertV71.UnityToUnity.V20toV71.UserAuth.CAuthSetting.ConvertItem( _
                                                                                _AuthSettingTemplate.Template, Nothing, m_WizardSetting.Device.IsMonoMachine)

                ' DeDeviceDataへの反映
                m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.AssignedAuthUser = m_WizardSetting.AssignedAuthUser.ToString

            Case DeviceDS.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.Server

                _AuthSettingTemplate = m_WizardSetting.AuthTemplateList(0)

                ' MFPへの設定を行う情報作成
                m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting = DataConvertV71.UnityToUnity.V20toV71.UserAuth.CAuthSetting.ConvertItem( _
                                                                                _AuthSettingTemplate.Template, Nothing, m_WizardSetting.Device.IsMonoMachine)

                ' DeDeviceDataへの反映
                m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.AuthType = "Server"

            Case DeviceDS.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAndServer

                _AuthSettingTemplate = m_WizardSetting.AuthTemplateList(1)

                ' MFPへの設定を行う情報作成
                m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting = DataConvertV71.UnityToUnity.V20toV71.UserAuth.CAuthSetting.ConvertItem( _
                                                                                _AuthSettingTemplate.Template, Nothing, m_WizardSetting.Device.IsMonoMachine)

                ' DeDeviceDataへの反映
                m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.AuthType = "Server"
                m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.AssignedAuthUser = m_WizardSetting.AssignedAuthUser.ToString

            Case DeviceDS.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndServer

                _AuthSettingTemplate = m_WizardSetting.AuthTemplateList(0)

                ' MFPへの設定を行う情報作成
                m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting = DataConvertV71.UnityToUnity.V20toV71.UserAuth.CAuthSetting.ConvertItem( _
                                                                                _AuthSettingTemplate.Template, Nothing, m_WizardSetting.Device.IsMonoMachine)

                ' DeDeviceDataへの反映
                m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.AuthType = "DeviceAndServer"
                m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.DefaultAuthType = "Server"

            Case DeviceDS.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndServer

                _AuthSettingTemplate = m_WizardSetting.AuthTemplateList(1)

                ' MFPへの設定を行う情報作成
                m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting = DataConvertV71.UnityToUnity.V20toV71.UserAuth.CAuthSetting.ConvertItem( _
                                                                                _AuthSettingTemplate.Template, Nothing, m_WizardSetting.Device.IsMonoMachine)

                ' DeDeviceDataへの反映
                m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.AuthType = "DeviceAndServer"
                m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.DefaultAuthType = "Server"
                m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.AssignedAuthUser = m_WizardSetting.AssignedAuthUser.ToString

            Case DeviceDS.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.MiddleServer

                _AuthSettingTemplate = m_WizardSetting.AuthTemplateList(0)

                ' MFPへの設定を行う情報作成
                m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting = DataConvertV71.UnityToUnity.V20toV71.UserAuth.CAuthSetting.ConvertItem( _
                                                                                _AuthSettingTemplate.Template, Nothing, m_WizardSetting.Device.IsMonoMachine)

                ' DeDeviceDataへの反映
                m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.AuthType = "MiddleServer"
                m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.DefaultAuthType = "ExtentionServer"

            Case DeviceDS.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndExtServer

                _AuthSettingTemplate = m_WizardSetting.AuthTemplateList(0)

                ' MFPへの設定を行う情報作成
                m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting = DataConvertV71.UnityToUnity.V20toV71.UserAuth.CAuthSetting.ConvertItem( _
                                                                                _AuthSettingTemplate.Template, Nothing, m_WizardSetting.Device.IsMonoMachine)

                ' DeDeviceDataへの反映
                m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.AuthType = "DeviceAndExtServer"
                m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.DefaultAuthType = "ExtentionServer"

            Case DeviceDS.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer

                _AuthSettingTemplate = m_WizardSetting.AuthTemplateList(1)

                ' MFPへの設定を行う情報作成
                m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting = DataConvertV71.UnityToUnity.V20toV71.UserAuth.CAuthSetting.ConvertItem( _
                                                                                _AuthSettingTemplate.Template, Nothing, m_WizardSetting.Device.IsMonoMachine)

                ' DeDeviceDataへの反映
                m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.AuthType = "DeviceAndExtServer"
                m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.DefaultAuthType = "ExtentionServer"
                m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.AssignedAuthUser = m_WizardSetting.AssignedAuthUser.ToString

        End Select

        ' 最大学課数を超えているかのチェック
        Dim AssignedAuthUser As Integer = 0
        Dim MaxAuthUser As Integer = 0

        ' The same text-only limit check as the non-VLAN path. GetMaxCount receives the VLAN
        ' Authentication after the Select has replaced or edited its AuthSetting.
        If Integer.TryParse(m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.AssignedAuthUser, AssignedAuthUser) Then

            MaxAuthUser = CUser.GetMaxCount(m_WizardSetting.Device.DeviceDataVLAN.Authentication)

            If AssignedAuthUser > MaxAuthUser Then
                m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.AssignedAuthUser = MaxAuthUser.ToString
            End If

        End If

        ' 利用できるアプリにより処理を分ける
        If m_WizardSetting.AffterSimpleAuthenticateMode = DeviceDS.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAndServer OrElse _
           m_WizardSetting.AffterSimpleAuthenticateMode = DeviceDS.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndServer OrElse _
           m_WizardSetting.AffterSimpleAuthenticateMode = DeviceDS.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer Then

            ' The allocation comes from DeviceDataB02VLAN, the VLAN counterpart of the source used
            ' in SetDeDeviceData. Only the three track-with-server modes reach this copy.
            m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.ExtServerAllocation = _
                m_WizardSetting.Device.DeviceDataB02VLAN.Authentication.AuthSetting.AuthMode.ExtServerAllocation

            Dim MaxCount As Integer = -1
            Dim UserCount As Integer = -1

            ' MaxEntry is read from the B02 VLAN capability. The fallback again applies when the
            ' value is unparsable or below 1, but here MaxCountGakka depends on the mode before
            ' writing, as chosen above.
            If Integer.TryParse(m_WizardSetting.Device.DeviceDataB02VLAN.Authentication.AuthCapability.MaxEntry, MaxCount) Then

                '取得成功
                '失敗した場合、初期値となる

                If MaxCount < 1 Then
                    MaxCount = MaxCountGakka
                End If
            Else
                MaxCount = MaxCountGakka      ' 初期値の代入
            End If

            ' Falls back to MaxUserControlCount and stores it as text when the copied allocation
            ' is unparsable or below 1, exactly as in the non-VLAN path.
            If Integer.TryParse(m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.ExtServerAllocation, UserCount) Then

                '取得成功
                '失敗した場合、初期値となる
                If UserCount < 1 Then
                    UserCount = MaxUserControlCount
                    m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.ExtServerAllocation = UserCount.ToString
                End If
            Else
                UserCount = MaxUserControlCount       ' 初期値の代入
                m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.ExtServerAllocation = UserCount.ToString
            End If

            If m_WizardSetting.AffterSimpleAuthenticateMode = DeviceDS.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer Then

                ' For example, a current mode of Server, no IsUserControlCnt and an empty MaxEntry
                ' give a MaxCount of 100. An allocation of "40" then leaves "60" for the device
                ' side, and the allocation is rewritten as "40".
                m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.AssignedAuthUser = (CStr(MaxCount - UserCount))
                m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.ExtServerAllocation = UserCount.ToString

            Else

                Select Case m_WizardSetting.AffterSimpleAuthenticateMode

                    Case DeviceDS.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAndServer

                    Case DeviceDS.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndServer

                End Select
            End If

        End If

        ' サーバ情報のコピー m_WizardSetting.Device.DeviceDataB02VLAN → m_WizardSetting.Device.DeviceDataVLAN
        m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.ServerSetting = m_WizardSetting.Device.DeviceDataB02VLAN.Authentication.AuthSetting.AuthMode.ServerSetting.Copy()

        ' パブリックユーザの設定はなし
        m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.IsPublicUser = False
        ' ユーザボックス初期化方法を設定
        m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting.BoxOperation = m_WizardSetting.BoxDeleteOption

        ' Visibility depends only on CanSetBoxDeleteOption. The BoxOperation value stored just
        ' above is written either way.
        If Not m_WizardSetting.CanSetBoxDeleteOption Then
            ' V61D21000Z以前の機種は「ボックス初期化方法」を表示しない
            txtBoxDeleteOption.Visible = False
            lblBoxDeleteOption.Visible = False

        Else
            ' 機能を表示
            txtBoxDeleteOption.Visible = True
            lblBoxDeleteOption.Visible = True

            ' Only "Delete" and "Public" set a resource text. Other values keep the text box's
            ' existing content.
            If m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting.BoxOperation = "Delete" Then
                ' 「削除する」なら表示メッセージを変更
                Me.txtBoxDeleteOption.Text = CResource.GetResource("BoxOperation_Delete", "", "")

            ElseIf m_WizardSetting.Device.DeviceDataVLAN.Authentication.AuthSetting.BoxOperation = "Public" Then
                ' 「削除しない(全員が書き込み可能)」表示メッセージを変更
                Me.txtBoxDeleteOption.Text = CResource.GetResource("BoxOperation_Public", "", "")
            End If
        End If
    End Sub

#End Region

End Class
End Namespace
