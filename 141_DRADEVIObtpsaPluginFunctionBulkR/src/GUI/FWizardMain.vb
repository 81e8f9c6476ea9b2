' Runs a multi-step dialog that shows one panel at a time. Each panel is created by reflection
' from a list of type names, and the shared wizard setting is kept in step as the user moves
' between pages. loadPanel swaps the hosted panel, wires its events to this form, and takes button
' state, captions and tooltips from it. gotoNext and gotoBack copy the setting back from the
' hosted panel before changing the page index. Panel device events leave through this form's
' public events, and closing is held back until m_CloseAllow is set by Cancel or by Next on the
' last page.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace GUI
Public Class FWizardMain
    ''' <summary>
    ''' Index into m_PanelNameList of the panel now shown; gotoNext can move it from 3 straight to 5
    ''' when the skip applies.
    ''' </summary>
    Private m_CurrentPageIndex As Integer

    ''' <summary>
    ''' Pages counted in the "x / y" label and in the end test in gotoNext, while m_PanelNameList
    ''' holds six names.
    ''' </summary>
    Private Const TOTAL_PAGE_COUNT As Integer = 5

    ''' <summary>
    ''' Shared state handed to each panel on load and read back from it on every Next or Back. It
    ''' must be assigned before the form loads, because Load sets LogFolder on it.
    ''' </summary>
    Private m_WizardSetting As CWizardSetting

    '#5842 Get Setting value
    Public Property WizardSetting() As CWizardSetting
        Set(ByVal value As CWizardSetting)
            Me.m_WizardSetting = value
        End Set
        Get
            Return Me.m_WizardSetting
        End Get
    End Property

    ''' <summary>
    ''' Progress label format; for example, index 2 gives "3 / 5".
    ''' </summary>
    Private sProcessLabel As String = "{0} / {1}"

    Private sTopComment As String()
    Private sCaptionBack As String
    Private sCaptionNext As String
    Private sCaptionCancel As String

    Private sCaptionBackTooltip As String
    Private sCaptionNextTooltip As String
    Private sCaptionCancelTooltip As String

    Private Sub FWizardMain_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Library.CFormUtility.InitFormStyle(Me)
        Library.CResourceUtility.SetResource(Me, ToolTip1, CType(Nothing, MainMenu))
        ' An upper bound of 5 gives six slots, indices 0 to 5.
        m_PanelNameList = New String(5) {}
        m_PanelNameList(0) = "SelectSourceDevicePanel"
        m_PanelNameList(1) = "ConnectSourceDevicePanel"
        m_PanelNameList(2) = "SelectDestinationDevicePanel"
        m_PanelNameList(3) = "StartConfirm"
        m_PanelNameList(4) = "WriteCertDataResult"
        m_PanelNameList(5) = "CompleteWizardPanel"

        ' When the setting's SkipDestinationConfirm is true, gotoNext passes over this index and
        ' goes on to 5.
        m_SkipPageIndex = 4
        'Set label
        sCaptionNext = Library.CResourceUtility.GetResourceMessage("CommonButtonNext")
        sCaptionCancel = Library.CResourceUtility.GetResourceMessage("CommonButtonCancel")
        sCaptionBack = Library.CResourceUtility.GetResourceMessage("CommonButtonBack")

        'Set tool tip 
        sCaptionNextTooltip = Library.CResourceUtility.GetResourceMessage("CommonButtonNextToolTip")
        sCaptionCancelTooltip = Library.CResourceUtility.GetResourceMessage("CommonButtonCancelToolTip")
        sCaptionBackTooltip = Library.CResourceUtility.GetResourceMessage("CommonButtonBackToolTip")


        'init data
        m_CurrentPageIndex = 0
        ' The first panel is loaded before LogFolder is set below, so any panel constructor or
        ' setter that reads LogFolder sees the earlier value.
        loadPanel(m_CurrentPageIndex)

        Library.CSetting.GetDevReqPort()
        Library.CSetting.GetDevReqPortSSL()

        '#5842 Fix bug #5842-5
        m_WizardSetting.LogFolder = Library.CMaintenanceDataUtility.GetLogFolder()

        Me.ControlBox = True
    End Sub

    Private m_PanelNameList As String()
    ''' <summary>
    ''' The panel whose DoNext, DoCancel and Enable flags drive the buttons; it is the same object
    ''' as pnlClient_No.Controls(0).
    ''' </summary>
    Private m_CurrentPanel As IWizardPanel
    Private m_SkipPageIndex As Integer
    Private Sub loadPanel(ByVal index As Integer)
        ' Runs on each page change: it builds the new panel, hooks it up, then removes and
        ' disposes the old one.
        lblProcess_No.Text = String.Format(sProcessLabel, index + 1, TOTAL_PAGE_COUNT)

        'getPanel
        Dim panel As IWizardPanel = getPanel(index)
        ' The new panel gets the setting that gotoNext or gotoBack has just read back from the
        ' previous panel.
        panel.WizardSetting = m_WizardSetting

        'add panel to client
        CType(panel, Control).Dock = DockStyle.Fill

        m_CurrentPanel = panel

        btnNext_Acs.Enabled = panel.EnableNext
        btnBack_Acs.Enabled = panel.EnableBack
        btnCancel.Enabled = panel.EnableCancel

        ' The old panel's handlers are removed below before it is disposed, so a disposed panel
        ' can no longer call into this form.
        AddHandler panel.OnBackEvent, AddressOf panel_onBack
        AddHandler panel.OnNextEvent, AddressOf panel_onNext
        AddHandler panel.OnButtonEnableChanged, AddressOf panel_OnButtonEnableChanged
        AddHandler panel.OnChangeDeviceManagementInfo, AddressOf OnChangeDeviceManagement
        AddHandler panel.OnDeviceAccessEvent, AddressOf OnDeviceAccess
        AddHandler panel.OnDeviceLockEvent, AddressOf OnDeviceLock

        ' This test is false only on the first load from FWizardMain_Load, when the host panel is
        ' still empty.
        If pnlClient_No.Controls.Count > 0 Then
            Dim destroyPanel As IWizardPanel = CType(pnlClient_No.Controls.Item(0), IWizardPanel)
            RemoveHandler destroyPanel.OnBackEvent, AddressOf panel_onBack
            RemoveHandler destroyPanel.OnNextEvent, AddressOf panel_onNext
            RemoveHandler destroyPanel.OnButtonEnableChanged, AddressOf panel_OnButtonEnableChanged
            RemoveHandler destroyPanel.OnChangeDeviceManagementInfo, AddressOf OnChangeDeviceManagement
            RemoveHandler destroyPanel.OnDeviceAccessEvent, AddressOf OnDeviceAccess
            RemoveHandler destroyPanel.OnDeviceLockEvent, AddressOf OnDeviceLock
            pnlClient_No.Controls.RemoveAt(0)
            CType(destroyPanel, Control).Dispose()
        End If

        pnlClient_No.Controls.Add(panel)
        Library.CFormUtility.setHelpStyle(Me)
        'Add help label function
        Library.CFormUtility.SetHelpLabelEventHandle(Me.lnkHelp)
        'set label
        lblTitle_No.Text = panel.CaptionTitle

        ' An empty caption from the panel means use the common resource text; Back always uses the
        ' common text, set at the end.
        If panel.CaptionNext.Equals("") Then
            btnNext_Acs.Text = sCaptionNext
        Else
            btnNext_Acs.Text = panel.CaptionNext
        End If

        If panel.CaptionCancel.Equals("") Then
            btnCancel.Text = sCaptionCancel
        Else
            btnCancel.Text = panel.CaptionCancel
        End If

        If panel.NextButtonToolTip.Equals("") Then
            ToolTip1.SetToolTip(Me.btnNext_Acs, sCaptionNextTooltip)
        Else
            ToolTip1.SetToolTip(Me.btnNext_Acs, panel.NextButtonToolTip)
        End If

        panel.AddColonMark() 'Add colon mark for array label

        ' The help anchor follows the page index, so index 2 gives "...#Multi3".
        HelpProvider1.SetHelpKeyword(Me, "/data/CertificateMaintenance.html#Multi" + (index + 1).ToString())
        ToolTip1.SetToolTip(Me.btnBack_Acs, sCaptionBackTooltip)
        ToolTip1.SetToolTip(Me.btnCancel, sCaptionCancelTooltip)

        btnBack_Acs.Text = sCaptionBack
    End Sub

    Private Sub panel_onNext()
        gotoNext()
    End Sub

    Private Sub panel_onBack()
        gotoBack()
    End Sub

    ''' <summary>
    ''' Panels raise this when their state changes, so the buttons and title are read again from the
    ''' current panel.
    ''' </summary>
    Private Sub panel_OnButtonEnableChanged()
        btnNext_Acs.Enabled = m_CurrentPanel.EnableNext
        btnBack_Acs.Enabled = m_CurrentPanel.EnableBack
        btnCancel.Enabled = m_CurrentPanel.EnableCancel
        '#5735
        'set label
        lblTitle_No.Text = m_CurrentPanel.CaptionTitle
    End Sub

    ''' <summary>
    ''' Resolves the name in this form's own namespace; Type.GetType with a plain name searches only
    ''' the calling assembly and the core library. Returns Nothing when no type matches.
    ''' </summary>
    Private Function getPanel(ByVal index As Integer) As IWizardPanel

        Dim nsPrefix As String = Me.GetType().Namespace & "."
        Dim panel As Type

        Dim clazz As String = nsPrefix & m_PanelNameList(index)

        panel = Type.GetType(clazz)
        If panel IsNot Nothing Then
            Return CType(Activator.CreateInstance(panel), IWizardPanel)
        Else
            Return Nothing
        End If
    End Function

    Private Sub btnNext_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext_Acs.Click
        ' The panel's DoNext decides whether the step may be left, whereas panel_onNext advances
        ' without asking it.
        If m_CurrentPanel.DoNext() Then
            gotoNext()
        End If
    End Sub

    Private Sub gotoNext()
        '#5842 Fix bug #5842-1
        ' Save wizard Setting
        Dim currentPanel As IWizardPanel = CType(pnlClient_No.Controls.Item(0), IWizardPanel)
        ' The edited setting is read back before leaving, so changes made on this page carry into
        ' the next page or the dialog result.
        m_WizardSetting = currentPanel.WizardSetting

        ' On the last counted page (index 4), or on index 5 reached through the skip, Next ends
        ' the dialog with OK instead of loading a panel.
        If m_CurrentPageIndex >= TOTAL_PAGE_COUNT - 1 Then
            'allow user close wizard
            m_CloseAllow = True
            Me.DialogResult = DialogResult.OK
            Return
        End If

        m_CurrentPageIndex += +1

        ' The skip is checked only on arrival by Next; gotoBack steps back one index at a time.
        If m_CurrentPageIndex = m_SkipPageIndex AndAlso m_WizardSetting.SkipDestinationConfirm Then
            m_CurrentPageIndex += 1
        End If

        loadPanel(m_CurrentPageIndex)
    End Sub

    Private Sub gotoBack()
        '#5842 Fix bug #5842-1
        ' Save wizard Setting
        Dim currentPanel As IWizardPanel = CType(pnlClient_No.Controls.Item(0), IWizardPanel)
        m_WizardSetting = currentPanel.WizardSetting

        ' Page 0 still saves the setting but stays where it is.
        If m_CurrentPageIndex = 0 Then
            Return
        End If
        m_CurrentPageIndex += -1

        loadPanel(m_CurrentPageIndex)
    End Sub

    Private Sub btnBack_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack_Acs.Click
        gotoBack()
    End Sub

    Private m_CloseAllow As Boolean

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        If m_CurrentPanel IsNot Nothing Then
            ' The panel may veto cancelling; DialogResult None keeps the form open.
            Dim cancelOK As Boolean = m_CurrentPanel.DoCancel()
            If cancelOK = False Then
                Me.DialogResult = Windows.Forms.DialogResult.None
                Return
            End If
        End If

        ' Even after the panel agrees, the user must confirm with Yes before the wizard closes.
        Dim ret As DialogResult = Library.CMessageBox.ShowYesNoWarning(Library.CResourceUtility.GetResourceMessage("CommonWizardAbortWarning"))

        If ret = Windows.Forms.DialogResult.No Then
            Me.DialogResult = Windows.Forms.DialogResult.None
            Return
        End If

        'allow user close wizard
        m_CloseAllow = True

        'release device lock
        releaseDeviceLock()

        Me.DialogResult = Windows.Forms.DialogResult.Cancel

        Me.Close()
    End Sub

    ''' <summary>
    ''' Collects the devices marked by either selection flag. It raises the event only past index 1
    ''' and only when at least one device is marked, so cancelling on the first two pages releases
    ''' nothing.
    ''' </summary>
    Private Sub releaseDeviceLock()
        '#5842 Fix bug #5842
        Dim cancelDeviceList As New CDeviceManagementInfoCollection()
        For Each device As CDeviceManagementInfo In WizardSetting.TargetDeviceManagementInfoList
            If device.IsSelected1 OrElse device.IsSelected2 Then
                cancelDeviceList.Add(device)
            End If
        Next

        If m_CurrentPageIndex > 1 Then
            If cancelDeviceList.Count > 0 Then
                RaiseEvent OnReleaseDeivceLockEvent(cancelDeviceList)
            End If
        End If
    End Sub

    Public Event OnChangeDeviceManagementEvent(ByVal _DeviceManagementInfo As CDeviceManagementInfo)
    ''' <summary>
    ''' Forwards a panel's device change to outside listeners. Any exception from those handlers is
    ''' swallowed, so the panel that raised it carries on.
    ''' </summary>
    Private Sub OnChangeDeviceManagement(ByVal _DeviceManagementInfo As CDeviceManagementInfo)
        ' 変更されたターゲット はcontrolに伝播する必要あり
        Try
            RaiseEvent OnChangeDeviceManagementEvent(_DeviceManagementInfo)
        Catch ex As Exception

        End Try
    End Sub

    Public Event OnGetPlugin(ByVal oDeviceInfo As CDeviceManagementInfo, ByRef oPlugin As AbstractDevicePlugin)
    ''' <summary>
    ''' The plugin comes back through the ByRef argument of OnGetPlugin; with no handler that sets
    ''' it, the result is Nothing.
    ''' </summary>
    Public Function GetPlugin(ByVal oDeviceInfo As CDeviceManagementInfo) As AbstractDevicePlugin
        Dim abpPlugin As AbstractDevicePlugin = Nothing

        RaiseEvent OnGetPlugin(oDeviceInfo, abpPlugin)

        Return abpPlugin
    End Function

    ''' <summary>
    ''' A close from the title bar is routed through Cancel or Next. The close goes ahead only if
    ''' that click set m_CloseAllow. For example, with only Next enabled on index 2, the form stays
    ''' open and moves to index 3 if DoNext succeeds.
    ''' </summary>
    Private Sub FWizardMain_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing

        If Not m_CloseAllow Then
            If btnCancel.Enabled Then
                btnCancel.PerformClick()
                e.Cancel = Not m_CloseAllow
            ElseIf btnNext_Acs.Enabled Then
                btnNext_Acs.PerformClick()
                e.Cancel = Not m_CloseAllow
            Else
                e.Cancel = True
            End If
        End If
    End Sub

    Public Event OnDeviceLockEvent(ByVal targetInfo As CDeviceManagementInfo, ByVal releaseLock As Boolean)
    ''' <summary>
    ''' Relays a panel's lock or release request for one device to this form's subscribers.
    ''' </summary>
    Public Sub OnDeviceLock(ByVal targetInfo As CDeviceManagementInfo, ByVal releaseLock As Boolean)
        RaiseEvent OnDeviceLockEvent(targetInfo, releaseLock)
    End Sub

    Public Event OnDeviceAccessEvent(ByVal targetInfo As CDeviceManagementInfo, ByVal isEnd As Boolean, ByVal nStatus As Integer, ByVal sMsg As String, ByVal sMsg2 As String)
    ''' <summary>
    ''' Relays a panel's device access progress; sMsg2 defaults to "" when the panel omits it.
    ''' </summary>
    Public Sub OnDeviceAccess(ByVal targetInfo As CDeviceManagementInfo, ByVal isEnd As Boolean, ByVal nStatus As Integer, ByVal sMsg As String, Optional ByVal sMsg2 As String = "")
        RaiseEvent OnDeviceAccessEvent(targetInfo, isEnd, nStatus, sMsg, sMsg2)
    End Sub

    Public Event OnReleaseDeivceLockEvent(ByVal targetInfoList As CDeviceManagementInfoCollection)
    ''' <summary>
    ''' Public entry that raises the same event releaseDeviceLock raises, without its selection or
    ''' page checks.
    ''' </summary>
    Public Sub OnReleaseDeivceLock(ByVal targetInfoList As CDeviceManagementInfoCollection)
        RaiseEvent OnReleaseDeivceLockEvent(targetInfoList)
    End Sub

End Class
End Namespace
