' Lets the user pick the authentication mode a device is to be switched to, as one page of a
' wizard, and records that choice and a box option in the shared CWizardSetting. UpdateList fills
' the list with candidate target modes derived from the device's current mode, and each item
' carries its enum value in Tag. The Load handler selects the item that matches the stored target
' mode. Each selection change writes the target mode into the settings, checks it against the
' device's key mode, raises OnButtonEnableChanged when the Next state flips, and then recomputes
' whether the box option group is enabled. DoNext refuses to advance while that state is blocked,
' and reading WizardSetting first copies the option group's state into the settings.
Imports System.Text
Imports System.Windows.Forms
Imports System.ComponentModel
Imports DRADEVIO.bt.psa.v2.Library.GUI.ListViewLibrary
Imports DRADEVIO.bt.psa.v2.Library
' Plug-in 176 compiles this file too, with IT5PH42PLUGIN defined: its library and device data are V6.1.3's.
#If IT5PH42PLUGIN Then
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library
Imports FwDataObjectV67 = DRADEVIO.bt.psa.v4.DataObjectV613
#Else
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Control
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Library.ErrorExchange
Imports FwDataObjectV67 = DRADEVIO.bt.psa.v4.DataObjectV67
#End If


Namespace GUI.Main.ChangeAuthMode
Partial Public Class ChangeAuthModeSelectModePanel
    Implements IWizardPanel


    ''' <summary>
    ''' Set by InitParameter from the parameter object; DoNext takes its message box title from its
    ''' own argument.
    ''' </summary>
    Dim myMessageBoxTitle As String
    ''' <summary>
    ''' Resource key of the error DoNext shows. It is "Message_SelectAddressItem" when nothing is
    ''' selected and "Message.Error.VendorKM" when the key mode rejects the target. Every path that
    ''' sets m_NextEnable to False also sets this key.
    ''' </summary>
    Dim myErrorMessageRes As String

    ''' <summary>
    '''  OnNextEvent
    ''' </summary>
    ''' <remarks></remarks>
    Public Event OnNextEvent As IWizardPanel.OnNextEventEventHandler Implements IWizardPanel.OnNextEvent

    ''' <summary>
    ''' Shared settings object supplied through the WizardSetting setter. The list, the handlers and
    ''' DoNext all read the device's current mode and the chosen target mode through it, so it has
    ''' to be assigned before Load runs.
    ''' </summary>
    Private m_WizardSetting As CWizardSetting
    Private m_AuthType As Boolean

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' この呼び出しは、Windows フォーム デザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        InitControl()
    End Sub


#Region " IWizardPanel の実装 "

    ''' <summary>
    ''' キャンセル
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property CaptionCancel() As String Implements IWizardPanel.CaptionCancel
        Get
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' 次へ
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property CaptionNext() As String Implements IWizardPanel.CaptionNext
        Get
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' 戻る
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property EnableBack() As Boolean Implements IWizardPanel.EnableBack
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' キャンセル
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property EnableCancel() As Boolean Implements IWizardPanel.EnableCancel
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' 次へ
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property EnableNext() As Boolean Implements IWizardPanel.EnableNext
        Get
            ' Always True, even while m_NextEnable is False; this panel blocks advancing in DoNext
            ' instead of disabling the button.
            Return True
        End Get
    End Property

    ''' <summary>
    ''' 設定情報
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property WizardSetting() As CWizardSetting Implements IWizardPanel.WizardSetting
        Get
            ' Copies the option group's state into the settings before handing them out, so the
            ' caller sees the current radio choice; with no list selection, the settings are
            ' returned unchanged.
            updateData()
            Return m_WizardSetting
        End Get
        Set(ByVal value As CWizardSetting)
            m_WizardSetting = value
        End Set
    End Property


    ''' <summary>
    ''' OnButtonEnableChanged
    ''' </summary>
    ''' <remarks></remarks>
    Public Event OnButtonEnableChanged() Implements IWizardPanel.OnButtonEnableChanged

    ''' <summary>
    ''' コントロールの初期化
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitControl()
        ' フォームコントロールを初期化する
        Call CFormUtility.SetControlStyle(Me, ToolTip1)
    End Sub

    ''' <summary>
    ''' パラメータ初期化
    ''' </summary>
    ''' <param name="objParameterInfo">パラメータオブジェクト</param>
    ''' <remarks></remarks>
    Public Sub InitParameter(ByVal objParameterInfo As CParameterInfo)
        ' Only the message box title is taken from the parameter object.
        myMessageBoxTitle = objParameterInfo.MessageBoxTitle
    End Sub

#End Region


    '**************************************************
    '* List View
    '**************************************************
#Region "List View Control"

    Private m_ListViewControl As CListViewControl
    ''' <summary>
    ''' Next is allowed until a check finds a problem. Load's call to SetOptionEnable clears it when
    ''' no item ends up selected, and lstAuthTemplate_SelectedIndexChanged recomputes it on every
    ''' selection change.
    ''' </summary>
    Private m_NextEnable As Boolean = True


    ''' <summary>
    ''' Rebuilds the candidate list from the device's current simple mode. Each branch offers a
    ''' fixed group of target modes and leaves out the one equal to the current mode, so the current
    ''' mode is never offered as its own target. A value outside the listed cases leaves the list
    ''' empty. For example, if the current mode is TrackAccount and its value falls in 0 to 4, the
    ''' first branch adds UserAuth, UserAuthAndTrack, TrackPasswordOnly and None, in that order.
    ''' </summary>
    Private Sub UpdateList()
        '現在選択している番号をとっておく。
        Dim SelectedIndex As Integer = -1
        If (Me.lstAuthTemplate.SelectedIndices.Count > 0) Then
            SelectedIndex = Me.lstAuthTemplate.SelectedIndices(0)
        End If

        '単項目でのUpdate（）

        Me.lstAuthTemplate.BeginUpdate()
        ' Clearing first means repeated calls never duplicate entries; BeginUpdate above holds
        ' repainting until EndUpdate at the end.
        Me.lstAuthTemplate.Items.Clear()
        ' The branch is chosen by numeric value, but inside each branch the current mode is
        ' compared with enum members.
        Select Case Me.m_WizardSetting.Device.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan
            Case 0, 1, 2, 3, 4
                If Not (Me.m_WizardSetting.Device.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan.Equals(FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuth)) Then
                    Dim Item As ListViewItem
                    Dim strItemName As String = CWizardResource.GetAuthModeDisplayExpression_MideVan(FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuth)
                    Item = Me.lstAuthTemplate.Items.Add(strItemName)
                    ' Tag carries the enum value that Load and
                    ' lstAuthTemplate_SelectedIndexChanged read back; the display text from
                    ' CWizardResource is only for the user.
                    Item.Tag = FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuth
                End If
                If Not (Me.m_WizardSetting.Device.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan.Equals(FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrack)) Then
                    Dim Item As ListViewItem
                    Dim strItemName As String = CWizardResource.GetAuthModeDisplayExpression_MideVan(FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrack)
                    Item = Me.lstAuthTemplate.Items.Add(strItemName)
                    Item.Tag = FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrack
                End If
                If Not (Me.m_WizardSetting.Device.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan.Equals(FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAccount)) Then
                    Dim Item As ListViewItem
                    Dim strItemName As String = CWizardResource.GetAuthModeDisplayExpression_MideVan(FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAccount)
                    Item = Me.lstAuthTemplate.Items.Add(strItemName)
                    Item.Tag = FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAccount
                End If
                If Not (Me.m_WizardSetting.Device.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan.Equals(FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackPasswordOnly)) Then
                    Dim Item As ListViewItem
                    Dim strItemName As String = CWizardResource.GetAuthModeDisplayExpression_MideVan(FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackPasswordOnly)
                    Item = Me.lstAuthTemplate.Items.Add(strItemName)
                    Item.Tag = FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackPasswordOnly
                End If

                ' None is always the last candidate in this branch, so the order of the list does
                ' not depend on the current mode.
                If Not (Me.m_WizardSetting.Device.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan.Equals(FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.None)) Then
                    Dim Item As ListViewItem
                    Dim strItemName As String = CWizardResource.GetAuthModeDisplayExpression_MideVan(FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.None)
                    Item = Me.lstAuthTemplate.Items.Add(strItemName)
                    Item.Tag = FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.None
                End If

            ' For values 6 and 7 the server modes come first, minus the current one, followed by
            ' the other three items unless the device is in PKI mode.
            Case 6, 7
                If Not (Me.m_WizardSetting.Device.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan.Equals(FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.Server)) Then
                    Dim Item As ListViewItem
                    Dim strItemName As String = CWizardResource.GetAuthModeDisplayExpression_MideVan(FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.Server)
                    Item = Me.lstAuthTemplate.Items.Add(strItemName)
                    Item.Tag = FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.Server
                End If

                If Not (Me.m_WizardSetting.Device.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan.Equals(FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAndServer)) Then
                    Dim Item As ListViewItem
                    Dim strItemName As String = CWizardResource.GetAuthModeDisplayExpression_MideVan(FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAndServer)
                    Item = Me.lstAuthTemplate.Items.Add(strItemName)
                    Item.Tag = FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAndServer
                End If

                ' When the device is in PKI mode, only the two candidates above are offered.
                ' Otherwise TrackAccount, TrackPasswordOnly and None are added with no check against the current
                ' mode.
                If (Me.m_WizardSetting.Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode) Then

                Else
                    Dim strItemName As String = CWizardResource.GetAuthModeDisplayExpression_MideVan(FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAccount)
                    Dim Item As ListViewItem
                    Item = Me.lstAuthTemplate.Items.Add(strItemName)
                    Item.Tag = FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAccount

                    strItemName = CWizardResource.GetAuthModeDisplayExpression_MideVan(FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackPasswordOnly)
                    Item = Me.lstAuthTemplate.Items.Add(strItemName)
                    Item.Tag = FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackPasswordOnly

                    strItemName = CWizardResource.GetAuthModeDisplayExpression_MideVan(FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.None)
                    Item = Me.lstAuthTemplate.Items.Add(strItemName)
                    Item.Tag = FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.None
                End If

            ' Unlike the branch for 6 and 7, this one adds the last three items without any PKI
            ' check.
            Case 8, 9
                If Not (Me.m_WizardSetting.Device.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan.Equals(FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndServer)) Then
                    Dim strItemName As String = CWizardResource.GetAuthModeDisplayExpression_MideVan(FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndServer)
                    Dim Item As ListViewItem
                    Item = Me.lstAuthTemplate.Items.Add(strItemName)
                    Item.Tag = FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndServer
                End If

                If Not (Me.m_WizardSetting.Device.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan.Equals(FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndServer)) Then
                    Dim strItemName As String = CWizardResource.GetAuthModeDisplayExpression_MideVan(FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndServer)
                    Dim Item As ListViewItem
                    Item = Me.lstAuthTemplate.Items.Add(strItemName)
                    Item.Tag = FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndServer
                End If
                ' TrackAccount, TrackPasswordOnly and None are always added for values 8 and 9, whatever the current
                ' mode is.
                Dim strOtherItemName As String = CWizardResource.GetAuthModeDisplayExpression_MideVan(FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAccount)
                Dim OtherItem As ListViewItem
                OtherItem = Me.lstAuthTemplate.Items.Add(strOtherItemName)
                OtherItem.Tag = FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAccount

                strOtherItemName = CWizardResource.GetAuthModeDisplayExpression_MideVan(FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackPasswordOnly)
                OtherItem = Me.lstAuthTemplate.Items.Add(strOtherItemName)
                OtherItem.Tag = FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackPasswordOnly

                strOtherItemName = CWizardResource.GetAuthModeDisplayExpression_MideVan(FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.None)
                OtherItem = Me.lstAuthTemplate.Items.Add(strOtherItemName)
                OtherItem.Tag = FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.None

            ' Values 5, 10 and 11 offer only these three server modes; no track-only or None
            ' target appears for them.
            Case 5, 10, 11
                If Not (Me.m_WizardSetting.Device.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan.Equals(FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.MiddleServer)) Then
                    Dim Item As ListViewItem
                    Dim strItemName As String = CWizardResource.GetAuthModeDisplayExpression_MideVan(FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.MiddleServer)
                    Item = Me.lstAuthTemplate.Items.Add(strItemName)
                    Item.Tag = FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.MiddleServer
                End If
                If Not (Me.m_WizardSetting.Device.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan.Equals(FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndExtServer)) Then
                    Dim Item As ListViewItem
                    Dim strItemName As String = CWizardResource.GetAuthModeDisplayExpression_MideVan(FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndExtServer)
                    Item = Me.lstAuthTemplate.Items.Add(strItemName)
                    Item.Tag = FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndExtServer
                End If
                If Not (Me.m_WizardSetting.Device.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan.Equals(FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer)) Then
                    Dim Item As ListViewItem
                    Dim strItemName As String = CWizardResource.GetAuthModeDisplayExpression_MideVan(FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer)
                    Item = Me.lstAuthTemplate.Items.Add(strItemName)
                    Item.Tag = FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer
                End If

        End Select

        ' Ends the batch begun before Clear, so the list repaints once with the new items.
        Me.lstAuthTemplate.EndUpdate()

    End Sub
#End Region

    ' 追加-S 2012/1/9
    Private Function isTargetTemplate(ByVal _AuthSettingTemplate As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Template.CAuthSettingTemplate) As Boolean

        ' Only system templates qualify; a template whose IsSystemTemplate is False gives False.
        If (_AuthSettingTemplate.IsSystemTemplate <> True) Then
            Return False
        End If

        Return True
    End Function
    ' 追加-E 2012/1/9

    Private Sub ChangeAuthModeSelectModePanel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Restores the earlier choice: after myInit, the item whose Tag matches the stored target
        ' mode is selected and every other item is deselected.
        Me.myInit()

        For Each CurItem As ListViewItem In Me.lstAuthTemplate.Items
            ' Both sides are converted to Int32, so the boxed enum in Tag is compared by numeric
            ' value. If no Tag matches, nothing stays selected, and SetOptionEnable below then
            ' blocks Next.
            If (System.Convert.ToInt32(CurItem.Tag) = System.Convert.ToInt32(Me.m_WizardSetting.AffterSimpleAuthenticateMode)) Then
                CurItem.Selected = True
            Else
                CurItem.Selected = False
            End If
        Next

        ' Runs once after the selection is restored, so the option group and the Next state match
        ' the restored choice.
        Me.SetOptionEnable()

    End Sub

    ''' <summary>
    ''' Decides whether grpBoxOption is enabled from the pair of current mode and selected target
    ''' mode, and blocks Next when nothing is selected. It reads AffterSimpleAuthenticateMode and
    ''' m_NextEnable, so callers must update both first, as lstAuthTemplate_SelectedIndexChanged
    ''' does.
    ''' </summary>
    Private Sub SetOptionEnable()
        If (Me.lstAuthTemplate.SelectedIndices.Count <= 0) Then
            Me.ChgBoxOptionEnable(False)
            Me.myErrorMessageRes = "Message_SelectAddressItem"

            ' Cleared here without raising OnButtonEnableChanged.
            m_NextEnable = False
            Exit Sub
        End If
        Select Case Me.m_WizardSetting.Device.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan
            ' When the current mode is None or MiddleServer, there are no personal boxes to convert, so
            ' the options stay disabled even for a valid selection.
            Case FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.None, FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.MiddleServer
                Me.ChgBoxOptionEnable(False)
                Return
        End Select

        ' A target rejected by chkVendorKM leaves m_NextEnable False, so the options stay disabled
        ' even when the mode pair would allow them.
        If (Me.m_NextEnable = False) Then
            Me.ChgBoxOptionEnable(Me.m_NextEnable)
            Exit Sub
        End If

        ' Options are enabled only for the listed pairs of current mode and target mode. A case
        ' whose pair does not match falls through to the final disable. UserAuthAndTrack, TrackAndServer and UserAuthAndTrackAndServer
        ' enable the options for every target.
        Select Case Me.m_WizardSetting.Device.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode_MideVan
            Case FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAccount, FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackPasswordOnly
                If (Me.m_WizardSetting.AffterSimpleAuthenticateMode = FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuth) OrElse _
                    (Me.m_WizardSetting.AffterSimpleAuthenticateMode = FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.None) Then

                    Me.ChgBoxOptionEnable(True)
                    Return
                End If
            Case FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuth
                If (Me.m_WizardSetting.AffterSimpleAuthenticateMode = FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAccount) OrElse _
                    (Me.m_WizardSetting.AffterSimpleAuthenticateMode = FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackPasswordOnly) OrElse _
                    (Me.m_WizardSetting.AffterSimpleAuthenticateMode = FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.None) Then

                    Me.ChgBoxOptionEnable(True)
                    Return
                End If
            Case FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndServer
                If (Me.m_WizardSetting.AffterSimpleAuthenticateMode = FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAccount) OrElse _
                    (Me.m_WizardSetting.AffterSimpleAuthenticateMode = FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackPasswordOnly) OrElse _
                    (Me.m_WizardSetting.AffterSimpleAuthenticateMode = FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.None) Then

                    Me.ChgBoxOptionEnable(True)
                    Return
                End If
            ' For example, current Server with target TrackAccount enables the options. Current
            ' Server with target TrackAndServer fails the test, leaves the Select and is disabled
            ' at the end.
            Case FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.Server
                If (Me.m_WizardSetting.AffterSimpleAuthenticateMode = FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAccount) OrElse _
                    (Me.m_WizardSetting.AffterSimpleAuthenticateMode = FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackPasswordOnly) OrElse _
                    (Me.m_WizardSetting.AffterSimpleAuthenticateMode = FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.None) Then

                    Me.ChgBoxOptionEnable(True)
                    Return
                End If
            Case FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndExtServer
                ' From UserAuthAndExtServer, only the single target MiddleServer enables the
                ' options.
                If (Me.m_WizardSetting.AffterSimpleAuthenticateMode = FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.MiddleServer) Then

                    Me.ChgBoxOptionEnable(True)
                    Return
                End If
            Case FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer
                If (Me.m_WizardSetting.AffterSimpleAuthenticateMode = FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.MiddleServer) OrElse _
                    (Me.m_WizardSetting.AffterSimpleAuthenticateMode = FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndExtServer) Then

                    Me.ChgBoxOptionEnable(True)
                    Return
                End If
            Case FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrack, FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAndServer _
                , FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndServer
                Me.ChgBoxOptionEnable(True)
                Return
            ' Current modes not named in any case disable the options; None and MiddleServer
            ' already returned above.
            Case Else
                Me.ChgBoxOptionEnable(False)
                Return
        End Select

        ' Reached only when a case matched but its target test failed, since Case Else already
        ' returns.
        Me.ChgBoxOptionEnable(False) '設定項目なし

    End Sub

    ''' <summary>
    ''' The only place that toggles grpBoxOption; updateData later reads its Enabled state to decide
    ''' what to store.
    ''' </summary>
    Private Sub ChgBoxOptionEnable(ByVal bCanSet As Boolean)
        Me.grpBoxOption.Enabled = bCanSet
    End Sub

    ''' <summary>
    ''' Writes the box option into the settings from the option group. It does nothing when no item
    ''' is selected, so earlier values survive.
    ''' </summary>
    Private Sub updateData()

        If (Me.lstAuthTemplate.SelectedItems.Count = 0) Then
            Exit Sub
        End If

        ' A disabled group always stores "Public", whichever radio button is checked.
        If Not (Me.grpBoxOption.Enabled) Then
            m_WizardSetting.BoxDeleteOption = "Public"
        ElseIf (rdoBoxChgPublic.Checked) Then
            m_WizardSetting.BoxDeleteOption = "Public"
        ElseIf (rdoBoxDelete.Checked) Then
            ' If the group is enabled but neither radio button is checked, BoxDeleteOption keeps
            ' whatever value it already held.
            m_WizardSetting.BoxDeleteOption = "Delete"
        End If

        ' Mirrors grpBoxOption.Enabled exactly, so the settings record whether the stored option
        ' was the user's choice or the "Public" default.
        If Not (Me.grpBoxOption.Enabled) Then
            m_WizardSetting.CanSetBoxDeleteOption = False
        Else
            m_WizardSetting.CanSetBoxDeleteOption = True
        End If

    End Sub

    ''' <summary>
    ''' Order matters here. The target mode is stored first because chkVendorKM reads it. Then the
    ''' Next state is updated, and SetOptionEnable runs last because it depends on both the new
    ''' target and m_NextEnable.
    ''' </summary>
    Private Sub lstAuthTemplate_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstAuthTemplate.SelectedIndexChanged

        Dim bNextEnable As Boolean
        If (Me.lstAuthTemplate.SelectedItems.Count > 0) Then
            bNextEnable = True
        Else
            ' With no selection, AffterSimpleAuthenticateMode keeps the previously chosen target.
            Me.myErrorMessageRes = "Message_SelectAddressItem"
            bNextEnable = False
        End If

        If (bNextEnable) Then
            ' Only the first selected item is used; its Tag holds the enum value that UpdateList
            ' stored.
            Me.m_WizardSetting.AffterSimpleAuthenticateMode = CType(Me.lstAuthTemplate.SelectedItems(0).Tag, FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan)

            If Not (Me.chkVendorKM()) Then
                Me.myErrorMessageRes = "Message.Error.VendorKM"
                bNextEnable = False
            End If

        End If

        ' The event is raised only when the state actually flips, not on every click. For example,
        ' it goes from True to False when a target rejected under VendorKM is picked.
        If bNextEnable <> m_NextEnable Then
            m_NextEnable = bNextEnable
            RaiseEvent OnButtonEnableChanged()
        End If
        Me.SetOptionEnable()


    End Sub

    ''' <summary>
    ''' An entry list counts as full when its count is at least the maximum. For example, a maximum
    ''' of 1000 with 1000 users gives True. Modes other than UserAuth, TrackAccount and TrackPasswordOnly
    ''' always give False.
    ''' </summary>
    Private Function isFullEntry(ByVal _DeviceData As FwDataObjectV67.Device.CDeviceData) As Boolean

        ' With a maximum of 0, any non-negative count counts as full.
        Dim MaxEntry As Integer
        ' This uses EAuthModeSimple and SimpleAuthenticateMode, not the _MideVan pair used elsewhere
        ' in this panel.
        If (_DeviceData.Authentication.AuthSetting.SimpleAuthenticateMode = FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth) Then

            ' UserAuth is checked against the user list limit.
            MaxEntry = _DeviceData.Authentication.GetUserMaxEntryCount
            ' ユーザー認証
            If (_DeviceData.Authentication.UserCollection.GetEntryCount >= MaxEntry) Then

                Return True
            End If
        ElseIf (_DeviceData.Authentication.AuthSetting.SimpleAuthenticateMode = FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount) OrElse _
            (_DeviceData.Authentication.AuthSetting.SimpleAuthenticateMode = FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly) Then

            ' TrackAccount and TrackPasswordOnly are checked against the track list limit.
            MaxEntry = _DeviceData.Authentication.GetTrackMaxEntryCount
            ' トラック認証
            If (_DeviceData.Authentication.TrackCollection.GetEntryCount >= MaxEntry) Then

                Return True
            End If
        End If

        Return False
    End Function

    ''' <summary>
    ''' While m_NextEnable is False, shows the error named by myErrorMessageRes, titled with the
    ''' argument, and returns False. Otherwise it returns True with no further checks.
    ''' </summary>
    Public Function DoNext(ByVal strMessageBoxTitle As String) As Boolean Implements IWizardPanel.DoNext

        If (Not m_NextEnable) Then
            Dim myErrorMessage As CMessageBox = New CMessageBox(strMessageBoxTitle)
            myErrorMessage.ShowErrorMsg(Me.myErrorMessageRes, "")
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' 認証方式（サーバー認証）かどうかを判定する
    ''' </summary>
    ''' <param name="objDeviceData">デバイスデータ</param>
    ''' <returns>判定結果(True：サーバー認証)</returns>
    ''' <remarks></remarks>
    Private Function IsAuthTypeServer(ByVal objDeviceData As FwDataObjectV67.Device.CDeviceData) As Boolean

        ' Only an AuthType equal to "Server" gives True; any other string gives False.
        If objDeviceData.Authentication.AuthSetting.AuthMode.AuthType = "Server" Then
            Return True
        End If
        Return False

    End Function

    ''' <summary>
    ''' Returns False when the device's key mode forbids the chosen target mode;
    ''' lstAuthTemplate_SelectedIndexChanged turns that into a blocked Next with the
    ''' "Message.Error.VendorKM" message.
    ''' </summary>
    Private Function chkVendorKM() As Boolean

        ' An exact, case-sensitive match on "VendorKM" rejects six of the target modes. Any other
        ' key mode accepts every target. For example, with VendorKM, choosing TrackPasswordOnly gives False and
        ' Next is refused.
        If (Me.m_WizardSetting.Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.SystemPermanentSetting.KeyMode.Equals("VendorKM")) Then
            ' Even under VendorKM, targets such as UserAuth, None, Server, UserAuthAndServer,
            ' MiddleServer and UserAuthAndExtServer still pass.
            If ((Me.m_WizardSetting.AffterSimpleAuthenticateMode = FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrack) _
                OrElse (Me.m_WizardSetting.AffterSimpleAuthenticateMode = FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAndServer) _
                OrElse (Me.m_WizardSetting.AffterSimpleAuthenticateMode = FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndServer) _
                OrElse (Me.m_WizardSetting.AffterSimpleAuthenticateMode = FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackAccount) _
                OrElse (Me.m_WizardSetting.AffterSimpleAuthenticateMode = FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.UserAuthAndTrackAndExtServer) _
                OrElse (Me.m_WizardSetting.AffterSimpleAuthenticateMode = FwDataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple_MideVan.TrackPasswordOnly)) Then

                Return False
            End If
        End If
        Return True
    End Function
End Class
End Namespace
