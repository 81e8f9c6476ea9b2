' A wizard page that lets the user pick a new simple authentication mode for a device and decide
' what happens to boxes. On Load it shows the current mode and fills the list with modes from the
' same group as the current one, with each item's Tag carrying the enum value. It then reselects
' the target already stored in the wizard setting. Each selection change writes the target into
' the shared CWizardSetting, checks the VendorKM restriction, records whether Next may proceed,
' and enables the box option group only for certain pairs of current and target mode. Reading
' WizardSetting copies the box option choice into that setting, and DoNext either allows the
' wizard to advance or shows the stored error message.
Imports DRADEVIO.bt.psa.v4.DataObjectV65
Imports DRADEVIO.bt.psa.v2.Library.GUI.ListViewLibrary
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device

Namespace GUI.Main.ChangeAuthMode
Public Class ChangeAuthModeSelectModePanel
    Inherits System.Windows.Forms.UserControl
    Implements IWizardPanel

#Region "定数定義"

#End Region

#Region "メンバー定義"
    Private myMessageBoxTitle As String
    ''' <summary>
    ''' Resource key of the message DoNext shows when Next is blocked. The selection handler and
    ''' SetOptionEnable set it to the no-selection message or the VendorKM message.
    ''' </summary>
    Private myErrorMessageRes As String
    Private m_WizardSetting As CWizardSetting
    Private m_AuthType As Boolean
    Private m_ListViewControl As CListViewControl
    ''' <summary>
    ''' Decides whether DoNext allows the wizard to advance. It starts True and is recomputed on
    ''' every selection change, and SetOptionEnable also forces it to False when nothing is
    ''' selected.
    ''' </summary>
    Private m_NextEnable As Boolean = True
#End Region

#Region "初期処理"
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

        '共通コントロール属性のセット
        InitControl()

    End Sub
#End Region

#Region "IWizardPanel"

    ''' <summary>
    ''' キャンセルボタンのキャプション
    ''' </summary>
    Public ReadOnly Property CaptionCancel() As String Implements IWizardPanel.CaptionCancel
        Get
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' 次へボタンのキャプション
    ''' </summary>
    Public ReadOnly Property CaptionNext() As String Implements IWizardPanel.CaptionNext
        Get
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' Backボタンの表示/非表示
    ''' </summary>
    Public ReadOnly Property EnableBack() As Boolean Implements IWizardPanel.EnableBack
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' キャンセルボタンの表示/非表示
    ''' </summary>
    Public ReadOnly Property EnableCancel() As Boolean Implements IWizardPanel.EnableCancel
        Get
            Return True
        End Get
    End Property
    ''' <summary>
    ''' 次へボタンの表示/非表示 
    ''' </summary>
    Public ReadOnly Property EnableNext() As Boolean Implements IWizardPanel.EnableNext
        Get
            ' Next stays enabled whatever is selected, because DoNext does the blocking through
            ' m_NextEnable instead.
            Return True
        End Get
    End Property
    ''' <summary>
    ''' To Next Page Event
    ''' </summary>
    Public Event OnNextEvent() Implements IWizardPanel.OnNextEvent
    ''' <summary>
    ''' Wizard setting
    ''' </summary>
    Public Property WizardSetting() As CWizardSetting _
    Implements IWizardPanel.WizardSetting
        Get
            ' Reading the setting is how this page's result is gathered, so the box option choice
            ' is copied into m_WizardSetting first. Every read of the getter therefore has this
            ' side effect.
            updateData()
            Return m_WizardSetting
        End Get

        Set(ByVal objWizardSettingValue As CWizardSetting)
            ' This must be assigned before Load, because myInit and UpdateList read the device
            ' data through it.
            m_WizardSetting = objWizardSettingValue

        End Set
    End Property


    ''' <summary>
    ''' Navigation ボタン表示変更イベント
    ''' </summary>
    Public Event OnButtonEnableChanged() Implements IWizardPanel.OnButtonEnableChanged

#End Region

#Region "初期処理"
    ''' <summary>
    ''' コントロールのスタイルを設定する
    ''' </summary>
    Private Sub InitControl()
        CFormUtility.SetControlStyle(Me, Me.ToolTip1)
    End Sub
    ''' <summary>
    ''' Shows the device's current mode, as the write-start page shows it, and lists the modes it
    ''' may change to.
    ''' </summary>
    Private Sub myInit()
        txtAuthModeValue.Text = CWizardResource.GetAuthModeDisplayExpression_MideVan(m_WizardSetting.Device.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan)
        UpdateList()
    End Sub
    ''' <summary>
    ''' Initialize parameters
    ''' </summary>
    ''' <param name="objParameterInfo"></param>
    Public Sub InitParameter(ByVal objParameterInfo As CParameterInfo)
        myMessageBoxTitle = objParameterInfo.MessageBoxTitle
    End Sub

    ''' <summary>
    ''' Rebuilds lstAuthTemplate from scratch for the current mode. Server, UserAuth and
    ''' TrackAccount form one group, and UserAuthAndTrack, TrackAndServer and
    ''' UserAuthAndTrackAndServer form the other. TrackPasswordOnly can only move to TrackAccount.
    ''' For example, a current mode of TrackAndServer lists UserAuthAndTrack and
    ''' UserAuthAndTrackAndServer.
    ''' </summary>
    Private Sub UpdateList()
        ' 選択されている行のインデックス
        Dim selectidx As Integer = -1
        If Me.lstAuthTemplate.SelectedIndices.Count > 0 Then
            selectidx = Me.lstAuthTemplate.SelectedIndices(0)
        End If
        ' BeginUpdate and EndUpdate suspend redrawing while items are cleared and re-added, so the
        ' list repaints once.
        Me.lstAuthTemplate.BeginUpdate()

        ' 一覧をクリアする
        Me.lstAuthTemplate.Items.Clear()

        ' The list holds only modes in the same group as the current mode, and the current mode
        ' itself is never listed. A current mode outside these cases, such as None, leaves the
        ' list empty, so nothing can be selected and Next stays blocked.
        Select Case m_WizardSetting.Device.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan
            Case DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.Server, DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuth, DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAccount

                If Not m_WizardSetting.Device.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan = CAuthSetting.EAuthModeSimple_MideVan.Server Then
                    Dim strDisplay As String = CWizardResource.GetAuthModeDisplayExpression_MideVan(CAuthSetting.EAuthModeSimple_MideVan.Server)
                    Dim lstSubItem As ListViewItem = Me.lstAuthTemplate.Items.Add(strDisplay)
                    ' The selection handler and the Load loop read the mode back from this Tag,
                    ' never from the displayed text.
                    lstSubItem.Tag = CAuthSetting.EAuthModeSimple_MideVan.Server
                End If

                If Not m_WizardSetting.Device.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan = CAuthSetting.EAuthModeSimple_MideVan.UserAuth Then
                    Dim strDisplay As String = CWizardResource.GetAuthModeDisplayExpression_MideVan(CAuthSetting.EAuthModeSimple_MideVan.UserAuth)
                    Dim lstSubItem As ListViewItem = Me.lstAuthTemplate.Items.Add(strDisplay)
                    lstSubItem.Tag = CAuthSetting.EAuthModeSimple_MideVan.UserAuth
                End If

                If Not m_WizardSetting.Device.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan = CAuthSetting.EAuthModeSimple_MideVan.TrackAccount Then
                    Dim strDisplay As String = CWizardResource.GetAuthModeDisplayExpression_MideVan(CAuthSetting.EAuthModeSimple_MideVan.TrackAccount)
                    Dim lstSubItem As ListViewItem = Me.lstAuthTemplate.Items.Add(strDisplay)
                    lstSubItem.Tag = CAuthSetting.EAuthModeSimple_MideVan.TrackAccount
                End If

            Case DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackPasswordOnly

                ' From TrackPasswordOnly, TrackAccount is always offered. It is never the current
                ' mode in this group, so no exclusion check is needed.
                Dim strDisplay1 As String = CWizardResource.GetAuthModeDisplayExpression_MideVan(CAuthSetting.EAuthModeSimple_MideVan.TrackAccount)
                Dim lstSubItem1 As ListViewItem = Me.lstAuthTemplate.Items.Add(strDisplay1)
                lstSubItem1.Tag = CAuthSetting.EAuthModeSimple_MideVan.TrackAccount

            Case DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrack, DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAndServer, DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndServer
                If Not m_WizardSetting.Device.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan = CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrack Then
                    Dim strDisplay As String = CWizardResource.GetAuthModeDisplayExpression_MideVan(CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrack)
                    Dim lstSubItem As ListViewItem = Me.lstAuthTemplate.Items.Add(strDisplay)
                    lstSubItem.Tag = CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrack
                End If

                If Not m_WizardSetting.Device.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan = CAuthSetting.EAuthModeSimple_MideVan.TrackAndServer Then
                    Dim strDisplay As String = CWizardResource.GetAuthModeDisplayExpression_MideVan(CAuthSetting.EAuthModeSimple_MideVan.TrackAndServer)
                    Dim lstSubItem As ListViewItem = Me.lstAuthTemplate.Items.Add(strDisplay)
                    lstSubItem.Tag = CAuthSetting.EAuthModeSimple_MideVan.TrackAndServer
                End If

                If Not m_WizardSetting.Device.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan = CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndServer Then
                    Dim strDisplay As String = CWizardResource.GetAuthModeDisplayExpression_MideVan(CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndServer)
                    Dim lstSubItem As ListViewItem = Me.lstAuthTemplate.Items.Add(strDisplay)
                    lstSubItem.Tag = CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndServer
                End If
        End Select

        Me.lstAuthTemplate.EndUpdate()
    End Sub

    ''' <summary>
    ''' Only system templates are accepted. A template whose IsSystemTemplate is False is rejected.
    ''' </summary>
    Private Function isTargetTemplate(ByVal _AuthSettingTemplate As v2.Plugin.InterfaceDefine.Template.CAuthSettingTemplate) As Boolean
        If _AuthSettingTemplate.IsSystemTemplate = False Then      '個人テンプレートは不適

            Return False
        End If

        Return True

    End Function
#End Region

#Region "ReadData"
    ''' <summary>
    ''' The order here matters. The list must be built before the stored target can be reselected,
    ''' and SetOptionEnable runs last so the option group reflects that selection.
    ''' </summary>
    Private Sub ChangeAuthModeSelectModePanel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        myInit()


        For Each objListViewItemAddress As ListViewItem In Me.lstAuthTemplate.Items
            ' Both sides are compared as integers because Tag is an Object. If the stored target
            ' is not among the listed modes, no item ends up selected and SetOptionEnable then
            ' blocks Next.
            If Convert.ToInt32(objListViewItemAddress.Tag) = Convert.ToInt32(m_WizardSetting.AffterSimpleAuthenticateMode) Then
                objListViewItemAddress.Selected = True
            Else
                objListViewItemAddress.Selected = False
            End If
        Next

        SetOptionEnable()
    End Sub

    ''' <summary>
    ''' The box options are enabled only for certain pairs of current and target mode. For example,
    ''' TrackAccount to Server enables them, while TrackAccount to UserAuth does not. From UserAuth
    ''' they are enabled for every target.
    ''' </summary>
    Private Sub SetOptionEnable()
        ' With nothing selected the page cannot advance. Here m_NextEnable is changed without
        ' raising OnButtonEnableChanged.
        If lstAuthTemplate.SelectedIndices.Count <= 0 Then
            ChgBoxOptionEnable(False)
            myErrorMessageRes = "Message_SelectAddressItem"
            m_NextEnable = False
            Return
        End If

        ' The mode is cast to EAuthModeSimple_MideVan so that None, which UpdateList never lists,
        ' can be matched.
        Select Case DirectCast(Me.m_WizardSetting.Device.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan, CAuthSetting.EAuthModeSimple_MideVan)
            ' When the current mode is None, the options stay disabled whatever the target is.
            Case CAuthSetting.EAuthModeSimple_MideVan.None
                ChgBoxOptionEnable(False)
                Return
            Case Else
        End Select


        ' This point is reached only with a selection, so a False here typically comes from a
        ' failed VendorKM check in the selection handler. The options then stay disabled along
        ' with Next.
        If m_NextEnable = False Then
            ChgBoxOptionEnable(m_NextEnable)
            Return

        End If


        ' Pairs not matched below, including a current mode of UserAuthAndTrack, fall to Case Else
        ' and disable the options. TrackPasswordOnly lists only TrackAccount, so with a selection
        ' its options end up enabled.
        Select Case m_WizardSetting.Device.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan
            ' From TrackAccount, only Server enables the options.
            Case CAuthSetting.EAuthModeSimple_MideVan.TrackAccount
                If m_WizardSetting.AffterSimpleAuthenticateMode = CAuthSetting.EAuthModeSimple_MideVan.Server Then
                    ChgBoxOptionEnable(True)
                Else
                    ChgBoxOptionEnable(False)
                End If
            ' From Server, only TrackAccount enables the options.
            Case CAuthSetting.EAuthModeSimple_MideVan.Server
                If m_WizardSetting.AffterSimpleAuthenticateMode = CAuthSetting.EAuthModeSimple_MideVan.TrackAccount Then
                    ChgBoxOptionEnable(True)
                Else
                    ChgBoxOptionEnable(False)
                End If
            Case CAuthSetting.EAuthModeSimple_MideVan.TrackPasswordOnly
                If m_WizardSetting.AffterSimpleAuthenticateMode = CAuthSetting.EAuthModeSimple_MideVan.TrackAccount Then
                    ChgBoxOptionEnable(True)
                Else
                    ChgBoxOptionEnable(False)
                End If
            ' From TrackAndServer, only UserAuthAndTrack enables the options.
            Case CAuthSetting.EAuthModeSimple_MideVan.TrackAndServer
                If m_WizardSetting.AffterSimpleAuthenticateMode = CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrack Then
                    ChgBoxOptionEnable(True)
                Else
                    ChgBoxOptionEnable(False)
                End If
            ' From UserAuthAndTrackAndServer, UserAuthAndTrack or TrackAndServer enables the options.
            Case CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndServer
                If m_WizardSetting.AffterSimpleAuthenticateMode = CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrack OrElse m_WizardSetting.AffterSimpleAuthenticateMode = CAuthSetting.EAuthModeSimple_MideVan.TrackAndServer Then
                    ChgBoxOptionEnable(True)
                Else
                    ChgBoxOptionEnable(False)
                End If
            Case CAuthSetting.EAuthModeSimple_MideVan.UserAuth
                ChgBoxOptionEnable(True)
            Case Else
                ChgBoxOptionEnable(False)
        End Select

    End Sub

    ''' <summary>
    ''' This is the single place that enables or disables the box option group. updateData later
    ''' reads the group's Enabled state to decide what to store.
    ''' </summary>
    Private Sub ChgBoxOptionEnable(ByVal bCanSet As Boolean)
        Me.grpBoxOption.Enabled = bCanSet
    End Sub

#End Region
#Region "WriteData"
    ''' <summary>
    ''' Writes the box option result into m_WizardSetting. With no selection it returns early and
    ''' leaves both fields as they were. A disabled group stores Public with CanSetBoxDeleteOption
    ''' False, and an enabled group stores the checked radio button's value with True.
    ''' </summary>
    Private Sub updateData()
        If lstAuthTemplate.SelectedItems.Count = 0 Then
            Return
        End If

        'メモリに反映する
        If Me.grpBoxOption.Enabled = False Then
            m_WizardSetting.BoxDeleteOption = "Public"
        Else
            ' If neither radio button is checked, BoxDeleteOption keeps its previous value while
            ' CanSetBoxDeleteOption still becomes True.
            If Me.rdoBoxChgPublic.Checked = True Then
                m_WizardSetting.BoxDeleteOption = "Public"
            ElseIf Me.rdoBoxDelete.Checked = True Then
                m_WizardSetting.BoxDeleteOption = "Delete"
            End If

        End If

        If Me.grpBoxOption.Enabled = False Then
            m_WizardSetting.CanSetBoxDeleteOption = False
        Else
            m_WizardSetting.CanSetBoxDeleteOption = True
        End If

    End Sub
#End Region

#Region "IListViewCheck Members"
    ''' <summary>
    ''' Recomputes whether Next may proceed from the new selection. When the VendorKM check fails,
    ''' its message replaces the no-selection message, and DoNext shows whichever key was set last.
    ''' </summary>
    Private Sub lstAuthTemplate_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstAuthTemplate.SelectedIndexChanged

        Dim bCanSetNext As Boolean

        If Me.lstAuthTemplate.SelectedItems.Count > 0 Then
            bCanSetNext = True
        Else
            myErrorMessageRes = "Message_SelectAddressItem"
            bCanSetNext = False
        End If

        If bCanSetNext = True Then
            ' Tag always holds an EAuthModeSimple_MideVan value, set when UpdateList builds the
            ' list.
            m_WizardSetting.AffterSimpleAuthenticateMode = Me.lstAuthTemplate.SelectedItems(0).Tag
            ' This runs after the target is stored because chkVendorKM reads
            ' AffterSimpleAuthenticateMode from the setting. The target therefore stays stored
            ' even when it fails the check.
            If chkVendorKM() = False Then
                myErrorMessageRes = "Message.Error.VendorKM"
                bCanSetNext = False
            End If
        End If


        ' OnButtonEnableChanged is raised only when the Next state actually flips, for example
        ' from True to False when a VendorKM-blocked mode is picked.
        If bCanSetNext <> m_NextEnable Then
            m_NextEnable = bCanSetNext
            RaiseEvent OnButtonEnableChanged()
        End If

        ' This runs last so the option group sees both the updated target and the updated
        ' m_NextEnable.
        SetOptionEnable()

    End Sub
#End Region

    ''' <summary>
    ''' Returns True when the store for the current mode is full. For UserAuth that is the user
    ''' entries, and for TrackAccount or TrackPasswordOnly the track entries, measured against the device
    ''' maximum. This uses EAuthModeSimple, not the _MideVan modes used elsewhere on this page.
    ''' </summary>
    Private Function isFullEntry(ByVal _DeviceData As CDeviceData) As Boolean
        Dim maxEntryCount As Integer
        ' Local device
        If (_DeviceData.Authentication.AuthSetting.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.UserAuth) Then
            maxEntryCount = _DeviceData.Authentication.GetUserMaxEntryCount()
            ' Because the test is >=, reaching the maximum already counts as full. With a maximum
            ' of 10 and 10 users, this returns True.
            If (_DeviceData.Authentication.UserCollection.GetEntryCount() >= maxEntryCount) Then
                Return True
            End If
            ' Card or ID card
        ElseIf (_DeviceData.Authentication.AuthSetting.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.TrackPasswordOnly OrElse _
            _DeviceData.Authentication.AuthSetting.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.TrackAccount) Then
            maxEntryCount = _DeviceData.Authentication.GetTrackMaxEntryCount()
            If (_DeviceData.Authentication.TrackCollection.GetEntryCount() >= maxEntryCount) Then
                Return True
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' When blocked, this shows the message for myErrorMessageRes under the title passed in, not
    ''' myMessageBoxTitle, and returns False.
    ''' </summary>
    Public Function DoNext(ByVal strMessageBoxTitle As String) As Boolean Implements IWizardPanel.DoNext
        If m_NextEnable = True Then

            Return True

        Else
            Dim msgbox As CMessageBox = New CMessageBox(strMessageBoxTitle)
            msgbox.ShowErrorMsg(myErrorMessageRes, "")
            Return False
        End If
    End Function

    Private Function IsAuthTypeServer(ByVal objDeviceData As CDeviceData) As Boolean
        ' The string comparison is case-sensitive, so only an AuthType of exactly Server returns
        ' True.
        If objDeviceData.Authentication.AuthSetting.AuthMode.AuthType = "Server" Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Under the "VendorKM" key mode, UserAuth, TrackAccount and UserAuthAndTrackAndServer cannot be
    ''' chosen as the target mode. Every other target, and every target under any other
    ''' key mode, passes.
    ''' </summary>
    Private Function chkVendorKM() As Boolean
        ' String.Equals is case-sensitive, so only a key mode of exactly VendorKM applies the
        ' restriction.
        If m_WizardSetting.Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.SystemPermanentSetting.KeyMode.Equals("VendorKM") Then
            If m_WizardSetting.AffterSimpleAuthenticateMode = CAuthSetting.EAuthModeSimple_MideVan.UserAuth OrElse m_WizardSetting.AffterSimpleAuthenticateMode = CAuthSetting.EAuthModeSimple_MideVan.TrackAccount _
            OrElse m_WizardSetting.AffterSimpleAuthenticateMode = CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndServer Then
                Return False
            End If
        End If
        Return True
    End Function
End Class
End Namespace
