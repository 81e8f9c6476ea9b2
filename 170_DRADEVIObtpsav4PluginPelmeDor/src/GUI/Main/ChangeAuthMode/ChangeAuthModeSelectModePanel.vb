' Wizard page where the user picks the authentication mode the device will change to, and where
' the code decides whether the box delete/change option group may be edited. UpdateList fills
' lstAuthTemplate with the modes reachable from the device's current simple mode, and each item
' carries its enum value in Tag; the Load handler then selects the item whose Tag matches the
' stored target mode. Selecting an item writes that target into the shared CWizardSetting, runs
' the VendorKM key-mode check, updates m_NextEnable and finally lets SetOptionEnable enable or
' disable grpBoxOption. The host reads WizardSetting, whose getter first copies the box option
' choice into the settings, and calls DoNext, which refuses with the stored message key while
' m_NextEnable is False. The settings object must be assigned before Load, since nearly every step
' dereferences it.
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Library

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Template

Imports DRADEVIO.bt.psa.v2.Library.GUI.ListViewLibrary


Namespace GUI.Main.ChangeAuthMode
Public Class ChangeAuthModeSelectModePanel
    Inherits System.Windows.Forms.UserControl

    Implements IWizardPanel

    '----------------------- メンバー変数 ------------------------
    'MessageBox表示用の共通タイトル
    Private myMessageBoxTitle As String
    ''' <summary>
    ''' Resource key of the error DoNext shows. It is set on every path that turns m_NextEnable
    ''' False: "Message_SelectAddressItem" when nothing is selected, "Message.Error.VendorKM" when
    ''' chkVendorKM refuses the target.
    ''' </summary>
    Private myErrorMessageRes As String

    'Implements IWizardPanelによる必須定義
#Region "Implements IWizardPanel"
    ''' <summary>
    ''' Holds the shared wizard state. This page reads the current mode, key mode and PKI flag from
    ''' it and writes the chosen target mode and box option back into it. Nothing here checks it for
    ''' Nothing, so it must be set through WizardSetting before Load runs or UpdateList is called.
    ''' </summary>
    Private m_WizardSetting As CWizardSetting '全ての設定内容が格納される
    Private m_AuthType As Boolean

#End Region

    'ListViewコントロール(施設選択用)
    Private m_ListViewControl As CListViewControl

    ''' <summary>
    ''' Starts True, so DoNext accepts until something clears it. It is cleared either by a
    ''' selection change or by SetOptionEnable finding no selection. Only
    ''' lstAuthTemplate_SelectedIndexChanged can set it back to True.
    ''' </summary>
    Private m_NextEnable As Boolean = True

#Region "コンストラクタ"
    ''' <summary>
    ''' InitControl must run after InitializeComponent because it styles the controls and ToolTip1,
    ''' and these exist only once the designer code has built them.
    ''' </summary>
    Public Sub New()

        '    ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        InitControl()
    End Sub
#End Region

#Region "Implements IWizardPanel"

    ''' <summary>
    ''' Cancelボタンのキャプション
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property CaptionCancel() As String Implements IWizardPanel.CaptionCancel
        Get
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' Nextボタンのキャプション
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property CaptionNext() As String Implements IWizardPanel.CaptionNext
        Get
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' Backボタン使用可否
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property EnableBack() As Boolean Implements IWizardPanel.EnableBack
        Get
            Return True
        End Get

    End Property

    ''' <summary>
    ''' Cancelボタン使用可否
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property EnableCancel() As Boolean Implements IWizardPanel.EnableCancel
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Nextボタン使用可否
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property EnableNext() As Boolean Implements IWizardPanel.EnableNext
        Get
            ' Next is always reported as usable, even when m_NextEnable is False. The refusal
            ' happens later in DoNext, which shows myErrorMessageRes and returns False instead of
            ' advancing.
            Return True
        End Get
    End Property
    ''' <summary>
    ''' フォームからコントロールが消せるときに発生するイベント
    ''' </summary>
    Public Event OnNextEvent(ByVal bIsFinal As Boolean) Implements IWizardPanel.OnNextEvent

    ''' <summary>
    ''' データベースから取得したデータセットを外から入れて、外にだすデータセット
    ''' </summary>
    Public Property WizardSetting() As CWizardSetting Implements IWizardPanel.WizardSetting
        Get
            ' Reading this property has a side effect. updateData first stores the current
            ' BoxDeleteOption and CanSetBoxDeleteOption from grpBoxOption and its radio buttons.
            ' With no list selection, updateData returns early and the returned object keeps its
            ' earlier values.
            updateData()
            Return m_WizardSetting
        End Get
        Set(ByVal value As CWizardSetting)
            ' Only stores the value. The list, the Load handler and SetOptionEnable all read
            ' m_WizardSetting.Device without a null check, so the host has to assign this before
            ' the panel loads.
            m_WizardSetting = value
        End Set
    End Property

    ''' <summary>
    ''' ButtonEnableプロパティ変更イベント
    ''' </summary>
    Public Event OnButtonEnableChanged() Implements IWizardPanel.OnButtonEnableChanged

#End Region
    ''' <summary>
    ''' 初期化
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitControl()

        'コントロールのサイズ調製
        CFormUtility.SetControlStyle(Me, ToolTip1)

    End Sub
    ''' <summary>
    ''' Only stores the title. DoNext builds its message box from the title the host passes to it,
    ''' not from this field.
    ''' </summary>
    Public Sub InitParameter(ByVal objParameterInfo As CParameterInfo)

        '共通パネルタイトルの設定
        myMessageBoxTitle = objParameterInfo.MessageBoxTitle

    End Sub
    'リストを更新する
    Private Sub UpdateList()
        ' Rebuilds the list of modes reachable from the current SimpleAuthenticateMode_MideVan. The
        ' current mode itself is never listed, and each item's Tag holds the target enum value. A
        ' current mode outside the four groups, such as ErrorMode, leaves the list empty.
        Dim item As ListViewItem

        Dim value As String 'リストに表示する認証方式
        Dim intCurIdx As Integer = -1

        ' The first selected index is read before Items.Clear below, which removes every item and
        ' with them the selection.
        If Me.lstAuthTemplate.SelectedIndices.Count > 0 Then
            intCurIdx = Me.lstAuthTemplate.SelectedIndices(0)
        End If

        '画面更新を止める
        Me.lstAuthTemplate.BeginUpdate()

        'リストを初期化する
        Me.lstAuthTemplate.Items.Clear()

        'リストへの追加処理部分
        Select Case m_WizardSetting.Device.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan


            '*****ユーザーID認証*****
            Case DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.None,
                 DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuth,
                 DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.Server,
                 DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAccount,
                 DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackPasswordOnly


                ' Example: current UserAuth lists Server, TrackAccount, TrackPasswordOnly and None in that
                ' order. Current None lists UserAuth, Server, TrackAccount and TrackPasswordOnly.
                If m_WizardSetting.Device.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan.Equals(DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuth) = False Then

                    ' The display text comes from CWizardResource, while Tag keeps the enum value
                    ' itself. This is why Load and the selection handler match items by value and
                    ' never by the text shown.
                    value = CWizardResource.GetAuthModeDisplayExpression_MideVan(DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuth)
                    item = Me.lstAuthTemplate.Items.Add(value)
                    item.Tag = DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuth

                End If


                If m_WizardSetting.Device.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan.Equals(DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.Server) = False Then

                    value = CWizardResource.GetAuthModeDisplayExpression_MideVan(DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.Server)
                    item = Me.lstAuthTemplate.Items.Add(value)
                    item.Tag = DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.Server

                End If

                If m_WizardSetting.Device.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan.Equals(DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAccount) = False Then

                    value = CWizardResource.GetAuthModeDisplayExpression_MideVan(DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAccount)
                    item = Me.lstAuthTemplate.Items.Add(value)
                    item.Tag = DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAccount

                End If

                If m_WizardSetting.Device.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan.Equals(DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackPasswordOnly) = False Then

                    value = CWizardResource.GetAuthModeDisplayExpression_MideVan(DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackPasswordOnly)
                    item = Me.lstAuthTemplate.Items.Add(value)
                    item.Tag = DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackPasswordOnly

                End If


                If m_WizardSetting.Device.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan.Equals(DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.None) = False Then

                    value = CWizardResource.GetAuthModeDisplayExpression_MideVan(DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.None)
                    item = Me.lstAuthTemplate.Items.Add(value)
                    item.Tag = DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.None

                End If

                'ここでdefaultは何もしない

                '*****クレデンシャル認証*****
            Case DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndServer,
                 DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndExtServer


                ' From a credential mode only the other credential mode is offered, plus
                ' TrackAccount, TrackPasswordOnly and None when the device is not in PKI mode. With
                ' IsPkiMode True the list holds a single item.
                If m_WizardSetting.Device.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan.Equals(DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndServer) = False Then

                    value = CWizardResource.GetAuthModeDisplayExpression_MideVan(DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndServer)
                    item = Me.lstAuthTemplate.Items.Add(value)
                    item.Tag = DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndServer

                End If

                If m_WizardSetting.Device.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan.Equals(DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndExtServer) = False Then

                    value = CWizardResource.GetAuthModeDisplayExpression_MideVan(DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndExtServer)
                    item = Me.lstAuthTemplate.Items.Add(value)
                    item.Tag = DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndExtServer

                End If

                '5.00対応   2012/11/09
                If m_WizardSetting.Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode = False Then
                    ' These three need no equality guard: the current mode is UserAuthAndServer or
                    ' UserAuthAndExtServer in this branch, so it can never be one of them.
                    value = CWizardResource.GetAuthModeDisplayExpression_MideVan(DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAccount)
                    item = Me.lstAuthTemplate.Items.Add(value)
                    item.Tag = DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAccount
                    '----------------------------------------------------------------------------------------------------------------------------
                    value = CWizardResource.GetAuthModeDisplayExpression_MideVan(DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackPasswordOnly)
                    item = Me.lstAuthTemplate.Items.Add(value)
                    item.Tag = DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackPasswordOnly
                    '----------------------------------------------------------------------------------------------------------------------------

                    value = CWizardResource.GetAuthModeDisplayExpression_MideVan(DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.None)
                    item = Me.lstAuthTemplate.Items.Add(value)
                    item.Tag = DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.None

                End If

                '*****ユーザーID＋クレデンシャル認証*****
            Case DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer,
                 DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.MiddleServer

                ' Unlike the credential group, TrackAccount, TrackPasswordOnly and None below are added
                ' without any IsPkiMode check, so this group always lists four items.
                If m_WizardSetting.Device.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan.Equals(DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer) = False Then

                    value = CWizardResource.GetAuthModeDisplayExpression_MideVan(DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer)
                    item = Me.lstAuthTemplate.Items.Add(value)
                    item.Tag = DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer

                End If

                If m_WizardSetting.Device.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan.Equals(DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.MiddleServer) = False Then

                    value = CWizardResource.GetAuthModeDisplayExpression_MideVan(DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.MiddleServer)
                    item = Me.lstAuthTemplate.Items.Add(value)
                    item.Tag = DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.MiddleServer

                End If

                '----------------------------------------------------------------------------------------------------------------------------
                value = CWizardResource.GetAuthModeDisplayExpression_MideVan(DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAccount)
                ' These three need no equality guard either. In this branch the current mode is
                ' UserAuthAndTrackAndExtServer or MiddleServer, so it can never be TrackAccount,
                ' TrackPasswordOnly or None. Example: current MiddleServer lists
                ' UserAuthAndTrackAndExtServer, TrackAccount, TrackPasswordOnly and None.
                item = Me.lstAuthTemplate.Items.Add(value)
                item.Tag = DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAccount
                '----------------------------------------------------------------------------------------------------------------------------
                value = CWizardResource.GetAuthModeDisplayExpression_MideVan(DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackPasswordOnly)
                item = Me.lstAuthTemplate.Items.Add(value)
                item.Tag = DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackPasswordOnly
                '----------------------------------------------------------------------------------------------------------------------------

                value = CWizardResource.GetAuthModeDisplayExpression_MideVan(DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.None)
                item = Me.lstAuthTemplate.Items.Add(value)
                item.Tag = DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.None


                '*****カードID認証*****
            Case DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrack,
                 DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAndServer,
                 DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndServer


                ' Card ID modes move only among themselves; None and the user ID modes are never
                ' offered here. Example: current TrackAndServer lists UserAuthAndTrack and UserAuthAndTrackAndServer.
                If m_WizardSetting.Device.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan.Equals(DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrack) = False Then

                    value = CWizardResource.GetAuthModeDisplayExpression_MideVan(DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrack)
                    item = Me.lstAuthTemplate.Items.Add(value)
                    item.Tag = DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrack

                End If

                If m_WizardSetting.Device.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan.Equals(DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAndServer) = False Then

                    value = CWizardResource.GetAuthModeDisplayExpression_MideVan(DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAndServer)
                    item = Me.lstAuthTemplate.Items.Add(value)
                    item.Tag = DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAndServer

                End If


                If m_WizardSetting.Device.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan.Equals(DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndServer) = False Then

                    value = CWizardResource.GetAuthModeDisplayExpression_MideVan(DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndServer)
                    item = Me.lstAuthTemplate.Items.Add(value)
                    item.Tag = DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndServer

                End If

        End Select

        ' Resumes the drawing suspended by BeginUpdate, so the cleared and refilled list repaints
        ' once rather than per added item.
        Me.lstAuthTemplate.EndUpdate()

    End Sub
    ''' <summary>
    ''' とtargetとなるテンプレートであるかを返す。
    ''' </summary>
    ''' <param name="_AuthSettingTemplate"></param>
    ''' <returns></returns>
    Private Function isTargetTemplate(ByVal _AuthSettingTemplate As CAuthSettingTemplate) As Boolean
        ' A template counts as a target exactly when its IsSystemTemplate flag is True; nothing
        ' else about it is examined.
        Return _AuthSettingTemplate.IsSystemTemplate
    End Function
    ''' <summary>
    ''' myInit runs first, so the selection loop below works on whatever items the list holds once
    ''' myInit returns. SetOptionEnable runs last because it depends on that selection.
    ''' </summary>
    Private Sub ChangeAuthModeSelectModePanel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '初期設定
        myInit()

        'MFPのモードを設定
        Dim item As ListViewItem
        For Each item In Me.lstAuthTemplate.Items
            ' Tag holds the enum value set when the item was added, and Convert.ToInt32 turns both
            ' sides into integers for the comparison. If the stored target mode matches no item,
            ' nothing ends up selected, and SetOptionEnable then takes its no-selection path,
            ' disabling the group and setting m_NextEnable to False.
            If Convert.ToInt32(item.Tag) = Convert.ToInt32(m_WizardSetting.AffterSimpleAuthenticateMode) Then
                item.Selected = True
            Else
                ' Items are deselected explicitly so that a selection left over from earlier
                ' cannot remain next to the matching one.
                item.Selected = False
            End If
        Next
        'BoxOption設定
        SetOptionEnable()

    End Sub

    'BoxOptionのEnable/Disable設定
    Private Sub SetOptionEnable()
        ' The checks run in a fixed order. No selection disables the group and turns Next off. A
        ' current mode of None or ErrorMode disables it whatever was chosen. A selection
        ' already refused (m_NextEnable False) disables it. Only then does the table below decide,
        ' and any current/target pair not matched there ends disabled.
        Dim nCurrentMode As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan

        ' Unlike the selection handler, this path clears m_NextEnable without raising
        ' OnButtonEnableChanged. DoNext still refuses, showing the key set here.
        If lstAuthTemplate.SelectedIndices.Count <= 0 Then
            ChgBoxOptionEnable(False)
            Me.myErrorMessageRes = "Message_SelectAddressItem"
            Me.m_NextEnable = False
            Return
        End If

        '現在のモード取得
        nCurrentMode = m_WizardSetting.Device.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan

        ' This early return leaves m_NextEnable as it is. With current None, a selected target is
        ' still accepted by DoNext unless the VendorKM check refused it; only the box option group
        ' is locked.
        If nCurrentMode = DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.None _
            OrElse nCurrentMode = DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.ErrorMode Then
            'ユーザー認証OFF、VolHidOffLocV4の場合は常にDisable
            ChgBoxOptionEnable(False)
            Return
        End If


        ' Runs after the no-selection check, so reaching here means an item is selected but
        ' chkVendorKM refused it. The group is then disabled whatever the table below would say.
        If Not Me.m_NextEnable Then
            'メッセージ表示後は強制的に編集不可に
            ChgBoxOptionEnable(Me.m_NextEnable)
            Return
        End If

        ' Example: current UserAuth with target TrackPasswordOnly enables the group, while current UserAuth
        ' with target Server falls out of the Select and is disabled. A current mode with no Case
        ' here, such as UserAuthAndTrack, always ends disabled.
        Select Case m_WizardSetting.Device.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan
            ' From TrackAccount or TrackPasswordOnly, only a target of UserAuth or None allows the box choice.
            Case DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAccount, _
                    DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackPasswordOnly
                '現在がカードID認証の場合、UserAuth、NONEの時だけ削除・変更
                If Me.m_WizardSetting.AffterSimpleAuthenticateMode = DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuth _
                    OrElse Me.m_WizardSetting.AffterSimpleAuthenticateMode = DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.None Then
                    ChgBoxOptionEnable(True)
                    Return
                End If
            Case DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuth
                'ローカル認証の場合、TrackAccount、TrackPasswordOnly、NONEのみ
                If Me.m_WizardSetting.AffterSimpleAuthenticateMode = DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAccount _
                    OrElse Me.m_WizardSetting.AffterSimpleAuthenticateMode = DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackPasswordOnly _
                    OrElse Me.m_WizardSetting.AffterSimpleAuthenticateMode = DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.None Then
                    ChgBoxOptionEnable(True)
                    Return
                End If
            ' UserAuthAndTrackAndExtServer is restricted although MiddleServer, from the same list
            ' group, always enables. Example: current UserAuthAndTrackAndExtServer with target
            ' MiddleServer matches no condition and ends disabled at the bottom.
            Case DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer
                'ServerNumCre認証の場合、TrackAccount、TrackPasswordOnly、NONEのみ
                If Me.m_WizardSetting.AffterSimpleAuthenticateMode = DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAccount _
                    OrElse Me.m_WizardSetting.AffterSimpleAuthenticateMode = DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackPasswordOnly _
                    OrElse Me.m_WizardSetting.AffterSimpleAuthenticateMode = DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.None Then
                    ChgBoxOptionEnable(True)
                    Return
                End If
            ' UserAuthAndServer is restricted while UserAuthAndExtServer falls into the
            ' always-enable Case below. Example: current UserAuthAndServer with target
            ' UserAuthAndExtServer ends disabled, but current UserAuthAndExtServer with target
            ' UserAuthAndServer ends enabled.
            Case DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndServer
                'LocCardCre認証の場合、TrackAccount、TrackPasswordOnly、NONEのみ
                If Me.m_WizardSetting.AffterSimpleAuthenticateMode = DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAccount _
                    OrElse Me.m_WizardSetting.AffterSimpleAuthenticateMode = DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackPasswordOnly _
                    OrElse Me.m_WizardSetting.AffterSimpleAuthenticateMode = DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.None Then
                    ChgBoxOptionEnable(True)
                    Return
                End If
            ' UpdateList offers UserAuthAndTrack and UserAuthAndTrackAndServer for this mode, but
            ' only the first enables the group. Choosing UserAuthAndTrackAndServer falls through
            ' and ends disabled.
            Case DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAndServer
                'VolPreTra認証の場合、VolHidTraのみ
                If Me.m_WizardSetting.AffterSimpleAuthenticateMode = DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrack Then
                    ChgBoxOptionEnable(True)
                    Return
                End If
            ' From UserAuthAndTrackAndServer, only UserAuthAndTrack or TrackAndServer as target allow the box choice.
            Case DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndServer
                If Me.m_WizardSetting.AffterSimpleAuthenticateMode = DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrack _
                    OrElse Me.m_WizardSetting.AffterSimpleAuthenticateMode = DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAndServer Then
                    ChgBoxOptionEnable(True)
                    Return
                End If
            ' Current Server, UserAuthAndExtServer or MiddleServer enable the group for every target that
            ' reaches this point.
            Case DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.Server, _
                    DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndExtServer, _
                    DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.MiddleServer
                '現在がServer、UserAuthAndExtServer、LocalNumCreの場合は常に削除・変更可
                ChgBoxOptionEnable(True)
                Return
        End Select

        ' Reached whenever a Case matched but its target test failed, or when the current mode has
        ' no Case at all. In both situations the group is disabled.
        ChgBoxOptionEnable(False)

    End Sub

    'boxOptionのEnable/Disable変更
    Private Sub ChgBoxOptionEnable(ByVal bCanSet As Boolean)
        ' grpBoxOption.Enabled is the only state updateData reads to decide both BoxDeleteOption
        ' and CanSetBoxDeleteOption, so every enable decision in this panel lands here.
        Me.grpBoxOption.Enabled = bCanSet
    End Sub


    ''' <summary>
    ''' Copies the box option choice into m_WizardSetting. It is called only from the WizardSetting
    ''' getter, so the values are refreshed each time the host reads the settings.
    ''' </summary>
    Private Sub updateData()
        'mod start 2010/08/17 #A002
        If Me.lstAuthTemplate.SelectedItems.Count = 0 Then
            ' With no selection, BoxDeleteOption and CanSetBoxDeleteOption are left exactly as
            ' they were.
            Return
        End If
        'mod end 2010/08/17

        If Not Me.grpBoxOption.Enabled Then
            ' A disabled group forces "Public" even if rdoBoxDelete is still checked from an
            ' earlier selection.
            m_WizardSetting.BoxDeleteOption = "Public"
        Else
            ' If the group is enabled but neither radio button is checked, neither branch runs and
            ' BoxDeleteOption keeps its previous value.
            If Me.rdoBoxChgPublic.Checked Then
                m_WizardSetting.BoxDeleteOption = "Public"
            ElseIf Me.rdoBoxDelete.Checked Then
                m_WizardSetting.BoxDeleteOption = "Delete"
            End If
        End If
        'mod start 2010/08/17 #A002
        If Not Me.grpBoxOption.Enabled Then
            ' CanSetBoxDeleteOption simply mirrors grpBoxOption.Enabled, True when editable and
            ' False otherwise.
            m_WizardSetting.CanSetBoxDeleteOption = False
        Else
            m_WizardSetting.CanSetBoxDeleteOption = True
        End If
        'mod end 2010/08/17

    End Sub

    ''' <summary>
    ''' The steps run in this order for a reason. The target is stored first, because both
    ''' chkVendorKM and SetOptionEnable read AffterSimpleAuthenticateMode. m_NextEnable is updated
    ''' before SetOptionEnable runs, because a refused target must make SetOptionEnable disable the
    ''' group.
    ''' </summary>
    Private Sub lstAuthTemplate_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstAuthTemplate.SelectedIndexChanged
        Dim bEnb As Boolean
        If Me.lstAuthTemplate.SelectedItems.Count > 0 Then
            ' Only the first selected item is used. CInt unboxes the enum held in Tag. When the
            ' selection becomes empty, AffterSimpleAuthenticateMode keeps the last chosen value.
            Me.m_WizardSetting.AffterSimpleAuthenticateMode = CInt(Me.lstAuthTemplate.SelectedItems(0).Tag) '選択された認証モードをAffterSimpleアドレスモードに
            bEnb = True
            ' A target refused under VendorKM is still stored above; only Next and the box option
            ' group are blocked, and the VendorKM key is left for DoNext to show.
            If Me.chkVendorKM() = False Then
                Me.myErrorMessageRes = "Message.Error.VendorKM"
                bEnb = False
            End If
        Else
            Me.myErrorMessageRes = "Message_SelectAddressItem"
            bEnb = False
        End If
        ' The event fires only when the flag actually flips. Example: two refused selections in a
        ' row raise it once, on the first; a following allowed selection raises it again.
        If bEnb <> Me.m_NextEnable Then
            Me.m_NextEnable = bEnb
            RaiseEvent OnButtonEnableChanged()
        End If

        'boxOption設定
        SetOptionEnable()
    End Sub

    ''' <summary>
    ''' データが登録容量の上限に達しているか
    ''' </summary>
    ''' <param name="_DeviceData"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function isFullEntry(ByVal _DeviceData As DataObjectV62.Device.CDeviceData) As Boolean
        ' Uses SimpleAuthenticateMode and EAuthModeSimple, not the _MideVan variants used elsewhere
        ' in this class. Full means the count has reached the limit: with a limit of 1000, 1000
        ' entries return True, and a limit of 0 returns True for any count. Modes other than
        ' UserAuth, TrackAccount and TrackPasswordOnly always return False.
        Dim MaxCount As Integer

        ' Only one collection is consulted, chosen by the mode: the user collection for UserAuth,
        ' the track collection for the two Track modes.
        If _DeviceData.Authentication.AuthSetting.SimpleAuthenticateMode = DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth Then
            'ローカル認証の場合
            '制限数を取得する。
            MaxCount = _DeviceData.Authentication.GetUserMaxEntryCount()
            '追加しようとした場合に上限に達していないか 'リストへのアドレス追加
            If _DeviceData.Authentication.UserCollection.GetEntryCount() >= MaxCount Then
                ' Uses >=, so a collection already at its limit counts as full before any new
                ' entry is added.
                Return True
            End If
        ElseIf _DeviceData.Authentication.AuthSetting.SimpleAuthenticateMode = DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount _
            OrElse _DeviceData.Authentication.AuthSetting.SimpleAuthenticateMode = DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly Then
            'ローカル,サーバーカード認証の場合
            '制限数を取得する。
            MaxCount = _DeviceData.Authentication.GetTrackMaxEntryCount()
            '追加しようとした場合に上限に達していないか
            If _DeviceData.Authentication.TrackCollection.GetEntryCount() >= MaxCount Then
                ' Same rule for track entries: with a limit of 500, a count of 500 returns True
                ' and 499 returns False.
                Return True
            End If
        End If
        Return False

    End Function

    '<add>20100205 A-xx
    Public Function DoNext(ByVal strMessageBoxTitle As String) As Boolean Implements IWizardPanel.DoNext

        ' Only the flag decides the result. This panel does no further validation when the user
        ' moves on.
        If Me.m_NextEnable Then
            Return True
        Else
            ' The host supplies the title here, so the box does not use myMessageBoxTitle.
            Dim objMessageBox As New CMessageBox(strMessageBoxTitle)

            ' Whenever m_NextEnable is False, myErrorMessageRes was set on the same path, so a key
            ' is always present to show. The second argument is passed as an empty string.
            objMessageBox.ShowErrorMsg(Me.myErrorMessageRes, "")
            Return False
        End If

    End Function
    '</add>

    Private Function IsAuthTypeServer(ByVal objDeviceData As DRADEVIO.bt.psa.v4.DataObjectV62.Device.CDeviceData) As Boolean

        ' The result is just the outcome of the comparison: any AuthType other than "Server",
        ' including Nothing, gives False.
        If objDeviceData.Authentication.AuthSetting.AuthMode.AuthType = "Server" Then
            Return True
        Else
            Return False
        End If

    End Function
    'MFPキーモードがVendorKMの場合、選択不可とする　add 2011.01.11
    Private Function chkVendorKM() As Boolean
        ' KeyMode must not be Nothing, since Equals is called on it. String.Equals is ordinal, so
        ' only the exact text "VendorKM" blocks. In that key mode the targets Server, UserAuthAndExtServer,
        ' MiddleServer, TrackAccount, UserAuthAndTrackAndServer and TrackPasswordOnly are refused. UserAuth, None, UserAuthAndServer,
        ' UserAuthAndTrackAndExtServer, UserAuthAndTrack and TrackAndServer stay allowed.
        If m_WizardSetting.Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.SystemPermanentSetting.KeyMode.Equals("VendorKM") Then
            If m_WizardSetting.AffterSimpleAuthenticateMode = DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.Server _
                OrElse m_WizardSetting.AffterSimpleAuthenticateMode = DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndExtServer _
                OrElse m_WizardSetting.AffterSimpleAuthenticateMode = DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.MiddleServer _
                OrElse m_WizardSetting.AffterSimpleAuthenticateMode = DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAccount _
                OrElse m_WizardSetting.AffterSimpleAuthenticateMode = DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndServer _
                OrElse m_WizardSetting.AffterSimpleAuthenticateMode = DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackPasswordOnly Then
                ' This False makes the selection handler store the VendorKM message key and turn
                ' Next off.
                Return False
            End If
        End If
        ' Outside VendorKM key mode, every target listed by UpdateList passes this check.
        Return True
    End Function
End Class
End Namespace
