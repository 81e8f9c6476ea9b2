' The window builds a new panel instance from m_PanelTypes each time it changes page, so a page
' keeps nothing between visits except what it stores in the shared WizardSetting. loadPanel moves
' the form's handlers from the old panel to the new one, and the panel's own Next, Back and enable
' events drive the same navigation as the buttons. m_CloseAllow is set only on the last page's
' Next and on a Cancel the page accepts; any other attempt to close is sent through Cancel.
Imports System.ComponentModel
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace GUI
    ''' <summary>
    ''' The bulk-copy wizard's window: shows its pages in turn (source device, its load, destination
    ''' devices, their check, the write, the results) with Back, Next and Cancel, and passes the
    ''' pages' requests (a device's plug-in, device locks, access reports, changed devices) to the
    ''' host.
    ''' </summary>
    Public Class FWizardMain
        Inherits System.Windows.Forms.Form

        Public Event OnGetPlugin(ByVal oDeviceInfo As CDeviceManagementInfo, ByRef oPlugin As AbstractDevicePlugin)
        Public Event OnChangeDeviceManagementEvent(ByVal _DeviceManagementInfo As CDeviceManagementInfo)
        Public Event OnDeviceLockEvent(ByVal targetInfo As CDeviceManagementInfo, ByVal releaseLock As Boolean)
        Public Event OnDeviceAccessEvent(ByVal targetInfo As CDeviceManagementInfo, ByVal isEnd As Boolean, ByVal nStatus As Integer, ByVal sMsg As String, ByVal sMsg2 As String)
        Public Event OnReleaseDeivceLockEvent(ByVal targetInfoList As CDeviceManagementInfoCollection)

        ''' <summary>
        ''' The array order is the page order: index 0 opens first, and Next on the last index ends
        ''' the wizard. Each type must have a parameterless constructor and be both an IWizardPanel
        ''' and a Control, because loadPanel casts it to both.
        ''' </summary>
        Private ReadOnly m_PanelTypes As Type() = {GetType(SelectSourceDevicePanel), GetType(ConnectSourceDevicePanel), _
            GetType(SelectDestinationDevicePanel), GetType(ConnectDestinationDevicePanel), GetType(WriteStartPanel), GetType(CompleteWizardPanel)}
        Private m_CurrentPageIndex As Integer
        Private m_CurrentPanel As IWizardPanel
        Private m_CloseAllow As Boolean

        Friend WithEvents lblTitle_No As New Label With {.Dock = DockStyle.Top, .Height = 28, .Name = "lblTitle_No"}
        Friend WithEvents pnlClient_No As New Panel With {.Dock = DockStyle.Fill, .Name = "pnlClient_No"}
        ''' <summary>
        ''' Right-to-left flow places the first control added, Cancel, at the right edge, then Next,
        ''' then Back.
        ''' </summary>
        Friend WithEvents pnlButton_No As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 36, .FlowDirection = FlowDirection.RightToLeft, .Name = "pnlButton_No"}
        Friend WithEvents btnCancel As New Button With {.Name = "btnCancel", .Text = "Cancel"}
        Friend WithEvents btnNext_Acs As New Button With {.Name = "btnNext_Acs", .Text = "Next"}
        Friend WithEvents btnBack_Acs As New Button With {.Name = "btnBack_Acs", .Text = "Back"}
        Friend WithEvents ToolTip1 As New ToolTip

        Public Property WizardSetting As CWizardSetting

        Public Sub New()
            Me.Name = "FWizardMain"
            Me.ClientSize = New Size(720, 520)
            pnlButton_No.Controls.AddRange(New Control() {btnCancel, btnNext_Acs, btnBack_Acs})
            ' The Fill panel is first in the collection, so it is docked last and takes only the
            ' space that the title and button bars leave.
            Me.Controls.AddRange(New Control() {pnlClient_No, pnlButton_No, lblTitle_No})
        End Sub

        Private Sub FWizardMain_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
            ' The window's title, keyed by its full name as 003's and 141's SetResource key theirs.
            Me.Text = Library.CResourceUtility.GetResource(Me.GetType().FullName)
            m_CurrentPageIndex = 0
            loadPanel(m_CurrentPageIndex)
        End Sub

        ''' <summary>Shows the page at index in place of the current one.</summary>
        Private Sub loadPanel(ByVal index As Integer)
            ' Detaching the old panel's handlers before swapping it out stops a replaced page from
            ' still driving navigation or raising device events into the form.
            If m_CurrentPanel IsNot Nothing Then
                RemoveHandler m_CurrentPanel.OnBackEvent, AddressOf gotoBack
                RemoveHandler m_CurrentPanel.OnNextEvent, AddressOf gotoNext
                RemoveHandler m_CurrentPanel.OnButtonEnableChanged, AddressOf panel_OnButtonEnableChanged
                RemoveHandler m_CurrentPanel.OnChangeDeviceManagementInfo, AddressOf OnChangeDeviceManagement
                RemoveHandler m_CurrentPanel.OnDeviceAccessEvent, AddressOf OnDeviceAccess
                RemoveHandler m_CurrentPanel.OnDeviceLockEvent, AddressOf OnDeviceLock
                pnlClient_No.Controls.Clear()
            End If
            ' A fresh instance is created every time, so going Back rebuilds the earlier page from
            ' WizardSetting.
            Dim panel As IWizardPanel = CType(Activator.CreateInstance(m_PanelTypes(index)), IWizardPanel)
            ' WizardSetting is assigned before the panel is added to the form, so the panel's load
            ' can read it.
            panel.WizardSetting = WizardSetting
            CType(panel, Control).Dock = DockStyle.Fill
            m_CurrentPanel = panel
            AddHandler panel.OnBackEvent, AddressOf gotoBack
            AddHandler panel.OnNextEvent, AddressOf gotoNext
            AddHandler panel.OnButtonEnableChanged, AddressOf panel_OnButtonEnableChanged
            AddHandler panel.OnChangeDeviceManagementInfo, AddressOf OnChangeDeviceManagement
            AddHandler panel.OnDeviceAccessEvent, AddressOf OnDeviceAccess
            AddHandler panel.OnDeviceLockEvent, AddressOf OnDeviceLock
            pnlClient_No.Controls.Add(CType(panel, Control))
            panel.AddColonMark()
            ' An empty caption from the page falls back to the default text, so one page's button
            ' text does not carry over to the next.
            If panel.CaptionNext <> "" Then btnNext_Acs.Text = panel.CaptionNext Else btnNext_Acs.Text = "Next"
            If panel.CaptionCancel <> "" Then btnCancel.Text = panel.CaptionCancel Else btnCancel.Text = "Cancel"
            ToolTip1.SetToolTip(btnNext_Acs, panel.NextButtonToolTip)
            panel.RefreshListView()
            ' Brings the buttons and the title in line with the new page before the user can act.
            panel_OnButtonEnableChanged()
        End Sub

        Private Sub panel_OnButtonEnableChanged()
            btnNext_Acs.Enabled = m_CurrentPanel.EnableNext
            ' Back stays disabled on the first page whatever the panel reports.
            btnBack_Acs.Enabled = m_CurrentPanel.EnableBack AndAlso m_CurrentPageIndex > 0
            btnCancel.Enabled = m_CurrentPanel.EnableCancel
            lblTitle_No.Text = m_CurrentPanel.CaptionTitle
        End Sub

        Private Sub btnNext_Acs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNext_Acs.Click
            ' DoNext lets the page check or run its work; when it returns False the wizard stays
            ' on the current page.
            If m_CurrentPanel.DoNext() Then gotoNext()
        End Sub

        Private Sub btnBack_Acs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBack_Acs.Click
            gotoBack()
        End Sub

        ''' <summary>The next page; after the last one the wizard closes with OK.</summary>
        Private Sub gotoNext()
            ' With six page types, Next on index 5 closes with OK instead of loading a page.
            ' m_CloseAllow is set first so that FWizardMain_Closing lets the close through.
            If m_CurrentPageIndex = m_PanelTypes.Length - 1 Then
                m_CloseAllow = True
                Me.DialogResult = DialogResult.OK
                Return
            End If
            m_CurrentPageIndex += 1
            loadPanel(m_CurrentPageIndex)
        End Sub

        Private Sub gotoBack()
            If m_CurrentPageIndex = 0 Then Return
            m_CurrentPageIndex -= 1
            loadPanel(m_CurrentPageIndex)
        End Sub

        ''' <summary>Cancel, when the page allows it: the devices taken part are released.</summary>
        Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
            ' The page can refuse the cancel, and then nothing is released and the window stays
            ' open.
            If Not m_CurrentPanel.DoCancel() Then Return
            Dim cancelDeviceList As New CDeviceManagementInfoCollection()
            ' Collects both the source and the destination devices.
            For Each device As CDeviceManagementInfo In WizardSetting.TargetDeviceManagementInfoList
                If device.IsSelected1 OrElse device.IsSelected2 Then cancelDeviceList.Add(device)
            Next
            ' A release is raised only from page index 2 onward. Cancelling on index 0 or 1 raises
            ' none, while cancelling on SelectDestinationDevicePanel (index 2) releases every
            ' marked device.
            If m_CurrentPageIndex > 1 AndAlso cancelDeviceList.Count > 0 Then RaiseEvent OnReleaseDeivceLockEvent(cancelDeviceList)
            m_CloseAllow = True
            Me.DialogResult = DialogResult.Cancel
        End Sub

        Private Sub FWizardMain_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Me.Closing
            ' A close from the title bar is routed through Cancel. If Cancel is disabled, or the
            ' page refuses it, m_CloseAllow stays False and the close is stopped.
            If Not m_CloseAllow Then
                If btnCancel.Enabled Then btnCancel.PerformClick()
                e.Cancel = Not m_CloseAllow
            End If
        End Sub

        ''' <summary>The device's plug-in, as the host hands it (Nothing when it has none).</summary>
        Public Function GetPlugin(ByVal oDeviceInfo As CDeviceManagementInfo) As AbstractDevicePlugin
            ' Starts as Nothing, so the function returns Nothing when no host handler assigns a
            ' plug-in.
            Dim abpPlugin As AbstractDevicePlugin = Nothing
            RaiseEvent OnGetPlugin(oDeviceInfo, abpPlugin)
            Return abpPlugin
        End Function

        ''' <summary>
        ''' This handler and the two that follow relay the current panel's events, which loadPanel
        ''' attaches, out to the form's listeners.
        ''' </summary>
        Private Sub OnChangeDeviceManagement(ByVal _DeviceManagementInfo As CDeviceManagementInfo)
            RaiseEvent OnChangeDeviceManagementEvent(_DeviceManagementInfo)
        End Sub

        Private Sub OnDeviceLock(ByVal targetInfo As CDeviceManagementInfo, ByVal releaseLock As Boolean)
            RaiseEvent OnDeviceLockEvent(targetInfo, releaseLock)
        End Sub

        Private Sub OnDeviceAccess(ByVal targetInfo As CDeviceManagementInfo, ByVal isEnd As Boolean, ByVal nStatus As Integer, ByVal sMsg As String, ByVal sMsg2 As String)
            RaiseEvent OnDeviceAccessEvent(targetInfo, isEnd, nStatus, sMsg, sMsg2)
        End Sub
    End Class
End Namespace
