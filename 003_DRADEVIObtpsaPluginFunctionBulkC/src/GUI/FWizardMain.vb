' Runs a three-page wizard dialog that shows one panel at a time in a client area, creating each
' panel by reflection from a name list and handing all of them one CWizardSetting. Navigation goes
' through gotoNext and gotoBack, which read the setting back from the outgoing panel before
' loading the next one; Next on the last page sets DialogResult OK. Panels raise events that the
' form either handles itself (navigation, button state) or re-raises to its owner (device changes,
' device access, locks, plugin lookup). Closing is blocked until m_CloseAllow is set by the last
' page or by a confirmed cancel. WizardSetting must be assigned before the form loads, because
' Load writes into it.
Option Strict On
Option Explicit On


Imports DRADEVIO.bt.psa.PluginFunction.BulkConfigFileSetting.Library
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace GUI
Public Class FWizardMain
    ''' <summary>
    ''' ページ数
    ''' </summary>
    Private m_CurrentPageIndex As Integer
    ''' <summary>
    ''' 総ページ数
    ''' </summary>
    Private Const TOTAL_PAGE_COUNT As Integer = 3
    ''' <summary>
    ''' 初期設定情報のコピー
    ''' </summary>
    Private m_WizardSetting As CWizardSetting
    ''' <summary>
    ''' Page counter pattern filled by loadPanel, for example "2 / 3" when the index is 1.
    ''' </summary>
    Private sProcessLabel As String = "{0} / {1}"
    Private sTopComment() As String

    ''' <summary>
    ''' Default button captions and tooltips read in Load. loadPanel uses them whenever a panel
    ''' returns an empty string for its own caption.
    ''' </summary>
    Private sCaptionBack As String
    Private sCaptionNext As String
    Private sCaptionCancel As String
    Private sCaptionBackTooltip As String
    Private sCaptionNextTooltip As String
    Private sCaptionCancelTooltip As String

    ''' <summary>
    ''' Panel class names in page order. getPanel joins them to this form's namespace, so entry n is
    ''' the panel for page index n.
    ''' </summary>
    Private m_PanelNameList() As String

    ''' <summary>
    ''' The panel on screen. Its EnableNext, EnableBack, EnableCancel, DoNext and DoCancel decide
    ''' button state and navigation.
    ''' </summary>
    Private m_CurrentPanel As IWizardPanel
    ''' <summary>
    ''' 画面を閉じることができるかどうかのフラグ Closingイベントで制御
    ''' </summary>
    ''' <remarks></remarks>
    Private m_CloseAllow As Boolean

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

    Public Property WizardSetting() As CWizardSetting
        Get
            Return m_WizardSetting
        End Get
        Set(ByVal value As CWizardSetting)
            m_WizardSetting = value
        End Set
    End Property


    ''' <summary>
    ''' Setup order: style and resources, panel names, default captions, then the first panel. After
    ''' that the device request ports are read and the setting gets its config list and log folder.
    ''' </summary>
    Private Sub FWizardMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CFormUtility.InitFormStyle(Me)

        ' 言語リソースを設定する
        CResourceUtility.SetResource(Me, ToolTip1, CType(Nothing, MainMenu))

        ReDim m_PanelNameList(3)
        m_PanelNameList(0) = "SelectConfigFilePanel"
        m_PanelNameList(1) = "SelectSourceDevicePanel"
        m_PanelNameList(2) = "WriteConfigDataResult"
        sCaptionNext = CResourceUtility.GetResourceMessage("CommonButtonNext")
        sCaptionCancel = CResourceUtility.GetResourceMessage("CommonButtonCancel")
        sCaptionBack = CResourceUtility.GetResourceMessage("CommonButtonBack")
        sCaptionNextTooltip = CResourceUtility.GetResourceMessage("CommonButtonNextToolTip")
        sCaptionCancelTooltip = CResourceUtility.GetResourceMessage("CommonButtonCancelToolTip")
        sCaptionBackTooltip = CResourceUtility.GetResourceMessage("CommonButtonBackToolTip")

        m_CurrentPageIndex = 0
        loadPanel(m_CurrentPageIndex)

        CSetting.GetDevReqPort()
        CSetting.GetDevReqPortSSL()

        ' A new empty Hashtable is made on each load, so the config file list always starts empty.
        m_WizardSetting.ConfigFileList = New System.Collections.Hashtable
        m_WizardSetting.LogFolder = CMaintenanceDataUtility.GetLogFolder

        Me.ControlBox = True
    End Sub

#Region "Pnaelの制御"
    ''' <summary>
    ''' パネルを読み込む
    ''' </summary>
    ''' <param name="index"></param>
    ''' <remarks></remarks>
    Private Sub loadPanel(ByVal index As Integer)
        ' For example, index 2 gives "3 / 3".
        lblProcess_No.Text = String.Format(sProcessLabel, index + 1, TOTAL_PAGE_COUNT)

        Dim oPanel As IWizardPanel = getPanel(index)
        oPanel.WizardSetting = m_WizardSetting
        CType(oPanel, Control).Dock = System.Windows.Forms.DockStyle.Fill

        m_CurrentPanel = oPanel
        ' Button states come from the new panel. panel_OnButtonEnableChanged updates them again
        ' when the panel signals a change.
        btnNext_Acs.Enabled = oPanel.EnableNext
        btnBack_Acs.Enabled = oPanel.EnableBack
        btnCancel.Enabled = oPanel.EnableCancel

        ' Handlers are attached to the new panel before the old one is removed. At that point the
        ' old panel is still Controls(0) because the client area holds at most one panel.
        AddHandler oPanel.OnBackEvent, AddressOf panel_onBack
        AddHandler oPanel.OnNextEvent, AddressOf panel_onNext
        AddHandler oPanel.OnButtonEnableChanged, AddressOf panel_OnButtonEnableChanged
        AddHandler oPanel.OnChangeDeviceManagementInfo, AddressOf OnChangeDeviceManagement
        AddHandler oPanel.OnDeviceAccessEvent, AddressOf OnDeviceAccess
        AddHandler oPanel.OnDeviceLockEvent, AddressOf OnDeviceLock

        ' Count is zero only on the first load. Otherwise the previous panel is unhooked and
        ' disposed so its events no longer reach this form.
        If pnlClient_No.Controls.Count > 0 Then
            Dim epanel As IWizardPanel = CType(pnlClient_No.Controls(0), IWizardPanel)
            RemoveHandler epanel.OnBackEvent, AddressOf panel_onBack
            RemoveHandler epanel.OnNextEvent, AddressOf panel_onNext
            RemoveHandler epanel.OnButtonEnableChanged, AddressOf panel_OnButtonEnableChanged
            RemoveHandler epanel.OnChangeDeviceManagementInfo, AddressOf OnChangeDeviceManagement
            RemoveHandler epanel.OnDeviceAccessEvent, AddressOf OnDeviceAccess
            RemoveHandler epanel.OnDeviceLockEvent, AddressOf OnDeviceLock
            pnlClient_No.Controls.RemoveAt(0)
            CType(epanel, Control).Dispose()
        End If

        ' The new panel is now the only child, at index 0 where gotoNext and gotoBack read it.
        pnlClient_No.Controls.Add(CType(oPanel, Control))

        CFormUtility.setHelpStyle(Me)

        ' メニューバーフォーカス制御を解除するためのイベントハンドラをセットします
        CFormUtility.SetHelpLabelEventHandle(lnkHelp)

        lblTitle_No.Text = oPanel.CaptionTitle
        ' An empty caption from the panel means the default caption is used. The same applies to
        ' the Cancel caption and the Next tooltip.
        If oPanel.CaptionNext.Equals("") = True Then
            btnNext_Acs.Text = sCaptionNext
        Else
            btnNext_Acs.Text = oPanel.CaptionNext
        End If
        If oPanel.CaptionCancel.Equals("") = True Then
            btnCancel.Text = sCaptionCancel
        Else
            btnCancel.Text = oPanel.CaptionCancel
        End If
        If oPanel.NextButtonToolTip.Equals("") Then
            ToolTip1.SetToolTip(btnNext_Acs, sCaptionNextTooltip)
        Else
            ToolTip1.SetToolTip(btnNext_Acs, oPanel.NextButtonToolTip)
        End If

        oPanel.AddColonMark()

        ' The help keyword ends in the 1-based page number, so each page opens its own help
        ' section.
        HelpProvider1.SetHelpKeyword(Me, "/data/ICCardInfoMaintenance.html#ICCardInfo" & (index + 1).ToString)
        ToolTip1.SetToolTip(btnBack_Acs, sCaptionBackTooltip)
        ToolTip1.SetToolTip(btnCancel, sCaptionCancelTooltip)

        ' The Back caption is always the default and the panel cannot override it.
        btnBack_Acs.Text = sCaptionBack

    End Sub

    Private Sub panel_onNext()
        gotoNext()
    End Sub

    Private Sub panel_onBack()
        gotoBack()
    End Sub

    ''' <summary>
    ''' Raised by the panel when its state changes. It copies the button states and title again from
    ''' the current panel.
    ''' </summary>
    Private Sub panel_OnButtonEnableChanged()
        btnNext_Acs.Enabled = m_CurrentPanel.EnableNext
        btnBack_Acs.Enabled = m_CurrentPanel.EnableBack
        btnCancel.Enabled = m_CurrentPanel.EnableCancel
        lblTitle_No.Text = m_CurrentPanel.CaptionTitle

    End Sub

    ''' <summary>
    ''' パネルを生成する
    ''' </summary>
    ''' <param name="index"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function getPanel(ByVal index As Integer) As IWizardPanel
        ' Type.GetType with a namespace-qualified name searches this assembly and the core
        ' library. The panel class must therefore be in the same assembly and namespace as this
        ' form, or Nothing is returned.
        Dim sNameSpace As String = Me.GetType.Namespace & "."
        Dim oType As Type
        Dim sPanelClass As String = sNameSpace & m_PanelNameList(index)
        oType = Type.GetType(sPanelClass)
        If Not oType Is Nothing Then
            Return CType(Activator.CreateInstance(oType), IWizardPanel)
        End If
        Return Nothing
    End Function
#End Region

#Region "次へ・戻るボタン制御"
    Private Sub btnNext_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext_Acs.Click
        ' DoNext lets the panel validate or do its work, and False keeps the wizard on the page.
        ' panel_onNext skips this check and moves on directly.
        If m_CurrentPanel.DoNext = True Then
            gotoNext()
        End If
    End Sub
    Private Sub gotoNext()

        Dim oPanel As IWizardPanel
        oPanel = CType(pnlClient_No.Controls.Item(0), IWizardPanel)

        ' Takes back the setting the panel may have changed before the page changes.
        m_WizardSetting = oPanel.WizardSetting

        ' On index 2 (the last page) the wizard finishes. Setting DialogResult closes a modal
        ' form, and m_CloseAllow lets that close through FWizardMain_Closing.
        If m_CurrentPageIndex = TOTAL_PAGE_COUNT - 1 Then
            m_CloseAllow = True
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Else
            m_CurrentPageIndex = m_CurrentPageIndex + 1
            loadPanel(m_CurrentPageIndex)
        End If
    End Sub

    Private Sub gotoBack()

        Dim oPanel As IWizardPanel
        oPanel = CType(pnlClient_No.Controls.Item(0), IWizardPanel)

        m_WizardSetting = oPanel.WizardSetting

        ' On the first page Back only refreshes the setting and stays put.
        If m_CurrentPageIndex = 0 Then
            Exit Sub
        Else
            m_CurrentPageIndex = m_CurrentPageIndex - 1
            loadPanel(m_CurrentPageIndex)
        End If
    End Sub
    Private Sub btnBack_Acs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack_Acs.Click
        gotoBack()
    End Sub
#End Region

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        If Not m_CurrentPanel Is Nothing Then
            Dim bAbort As Boolean

            ' DoCancel returning False lets the panel refuse the cancel. DialogResult is reset to
            ' None so the dialog stays open.
            bAbort = m_CurrentPanel.DoCancel()
            If bAbort = False Then
                DialogResult = DialogResult.None
                Exit Sub
            End If
        End If

        ' The user must confirm the abort, and answering No keeps the wizard open.
        If CMessageBox.ShowYesNoWarning(CResourceUtility.GetResourceMessage("CommonWizardAbortWarning")) = DialogResult.No Then
            DialogResult = Windows.Forms.DialogResult.None
            Exit Sub
        End If

        ' m_CloseAllow is set before Close so that the Closing handler lets this close through
        ' instead of clicking Cancel again.
        m_CloseAllow = True
        releaseDeviceLock()
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' 「キャンセル」実行時に機器に対してLock解除指示を行う
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub releaseDeviceLock()
        ' Collects every target device selected through either IsSelected1 or IsSelected2.
        Dim oTargetList As New CDeviceManagementInfoCollection
        For Each oInfo As CDeviceManagementInfo In WizardSetting.TargetDeviceManagementInfoList
            If oInfo.IsSelected1 OrElse oInfo.IsSelected2 Then
                oTargetList.Add(oInfo)
            End If
        Next

        ' A release is requested only from index 2, the last page, and only when at least one
        ' device was selected.
        If m_CurrentPageIndex > 1 AndAlso oTargetList.Count > 0 Then
            RaiseEvent OnReleaseDeivceLockEvent(oTargetList)
        End If
    End Sub

#Region "OnChangeDeviceManagement"
    '----------------------------------------------------------------
    '   機器情報への変更時に発生するeventを親ウィンドウに伝えるためのイベント
    '----------------------------------------------------------------

    Public Event OnChangeDeviceManagementEvent(ByVal _DeviceManagementInfo As CDeviceManagementInfo)

    ''' <summary>
    '''   OnChangeDeviceManagement()の処理本体
    ''' </summary>
    ''' <param name="_DeviceManagementInfo"></param>
    ''' <remarks></remarks>
    Private Sub OnChangeDeviceManagement(ByVal _DeviceManagementInfo As CDeviceManagementInfo)

        Try
            RaiseEvent OnChangeDeviceManagementEvent(_DeviceManagementInfo)
        Catch ex As Exception
            ' Any exception from the owner's handler is swallowed, so a failing listener cannot
            ' break the wizard.
            Dim exError As Exception = ex
            ' 上位通知先にて例外が発生している場合は接続タイムアウトの可能性がある為、無視
        End Try
    End Sub

#End Region


#Region "GetPlugin"

    ''' <summary>
    ''' The owner supplies the plugin through the ByRef argument of OnGetPlugin. If no handler sets
    ''' it, Nothing is returned.
    ''' </summary>
    Public Function GetPlugin(ByVal oDeviceInfo As CDeviceManagementInfo) As AbstractDevicePlugin
        Dim oPlugin As AbstractDevicePlugin = Nothing
        RaiseEvent OnGetPlugin(oDeviceInfo, oPlugin)

        Return oPlugin
    End Function

    Public Event OnGetPlugin(ByVal oDeviceInfo As CDeviceManagementInfo, ByRef oPlugin As AbstractDevicePlugin)

#End Region

    ''' <summary>
    ''' When closing is not yet allowed, the close request becomes a Cancel click, or a Next click
    ''' if Cancel is disabled. The close goes ahead only if that click set m_CloseAllow; with both
    ''' buttons disabled the close is refused.
    ''' </summary>
    Private Sub FWizardMain_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        If m_CloseAllow = False Then
            If btnCancel.Enabled = True Then
                btnCancel.PerformClick()
                e.Cancel = Not m_CloseAllow
            ElseIf btnNext_Acs.Enabled = True Then
                btnNext_Acs.PerformClick()
                e.Cancel = Not m_CloseAllow
            Else
                e.Cancel = True
            End If
        End If
    End Sub

#Region "機器Lock制御"

    Public Event OnDeviceLockEvent(ByVal targetInfo As CDeviceManagementInfo, ByVal releaseLock As Boolean)


    ''' <summary>
    ''' Passes a panel's lock or unlock request unchanged to the owner.
    ''' </summary>
    Public Sub OnDeviceLock(ByVal targetInfo As CDeviceManagementInfo, ByVal releaseLock As Boolean)

        RaiseEvent OnDeviceLockEvent(targetInfo, releaseLock)
    End Sub

#End Region

#Region "外部より機器アクセスイベントをトラップし、親ウィンドウへ伝える"

    Public Event OnDeviceAccessEvent(ByVal targetInfo As CDeviceManagementInfo, ByVal isEnd As Boolean, ByVal nStatus As Integer, ByVal sMsg As String, ByVal sMsg2 As String)


    ''' <summary>
    ''' sMsg2 defaults to an empty string so callers with one message can leave it out.
    ''' </summary>
    Public Sub OnDeviceAccess(ByVal targetInfo As CDeviceManagementInfo, ByVal isEnd As Boolean, ByVal nStatus As Integer, ByVal sMsg As String, Optional ByVal sMsg2 As String = "")

        RaiseEvent OnDeviceAccessEvent(targetInfo, isEnd, nStatus, sMsg, sMsg2)
    End Sub

    Public Event OnReleaseDeivceLockEvent(ByVal targetInfoList As CDeviceManagementInfoCollection)
    ''' <summary>
    ''' Public entry that raises the same release event releaseDeviceLock uses.
    ''' </summary>
    Public Sub OnReleaseDeivceLock(ByVal targetInfoList As CDeviceManagementInfoCollection)
        RaiseEvent OnReleaseDeivceLockEvent(targetInfoList)
    End Sub

#End Region

End Class
End Namespace
