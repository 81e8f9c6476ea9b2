' Hosts the bulk track wizard's seven pages one at a time in a panel and moves between them with
' Back, Next and Cancel. The caller sets DeviceManagementInfoCollection before the form loads.
' Load marks each device's network as "-", builds the pages and shows the first, and every show
' calls the page's LoadData after the buttons are reset. Page device events are re-raised from
' this form. The lock-release event is raised when the user goes back from the load page, or
' cancels on it or later. After the last page, ContinueFlag returns the wizard to the load page
' instead of closing it.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib.Data

Namespace Wizard.track
    ''' <summary>
    ''' The bulk track wizard's window, in the shortest form its pages and CTrackMaintenanceWizard
    ''' call: the pages in order (track mode, devices, load, tracks, edit, confirmation, write), a
    ''' title and page count, and Back, Next and Cancel. It passes the pages' device events and file
    ''' imports on, and releases the devices it locked when it is cancelled. A track device has no
    ''' VLAN network, so each device is listed once ("-").
    ''' </summary>
    Public Class FWizardMain
        Inherits Form
        Implements IWizardMain

        ''' <summary>
        ''' Raised through FileImport with objResult passed ByRef, so a handler can replace the
        ''' result the caller gets back.
        ''' </summary>
        Public Event OnImportExecute(ByVal objRequest As CRequest, ByRef objResult As CResult) Implements IWizardMain.OnImportExecute
        Public Event OnChangeDeviceManagementEvent(ByVal _DeviceManagementInfo As CDeviceManagementInfo)
        Public Event OnDeviceLockEvent(ByVal targetInfo As CDeviceManagementInfo, ByVal releaseLock As Boolean)
        Public Event OnDeviceAccessEvent(ByVal targetInfo As CDeviceManagementInfo, ByVal isEnd As Boolean, ByVal nStatus As Integer, ByVal sMsg As String, ByVal sMsg2 As String)
        ''' <summary>
        ''' Raised with the selected devices when the wizard goes back from the load page, or is
        ''' cancelled on it or a later page.
        ''' </summary>
        Public Event OnReleaseDeivceLockEvent(ByVal targetInfoList As CDeviceManagementInfoCollection)

        Private WithEvents btnBack_Acs As New Button With {.Name = "btnBack_Acs"}
        Private WithEvents btnNext_Acs As New Button With {.Name = "btnNext_Acs"}
        Private WithEvents btnCancel As New Button With {.Name = "btnCancel"}
        Private lblTitle_No As New Label With {.Name = "lblTitle_No", .Location = New Point(12, 10), .Size = New Size(500, 20)}
        Private lblProcess_No As New Label With {.Name = "lblProcess_No", .Location = New Point(520, 10), .Size = New Size(90, 20)}
        Private pnlClient_No As New Panel With {.Name = "pnlClient_No", .Location = New Point(12, 36), .Size = New Size(600, 380)}
        Private ttpWizardBase As New ToolTip

        Private m_Panels As New List(Of UserControl)
        Private m_Titles As New List(Of String)
        ''' <summary>
        ''' Zero-based index into m_Panels and m_Titles, which addPage fills in step, so one index
        ''' gives a page and its title.
        ''' </summary>
        Private m_CurrentPage As Integer
        ''' <summary>
        ''' Index 2 is the third page added in Load, LoadTrackDataResult: the page a continued run
        ''' restarts on, and the first page from which the selected devices count as locked.
        ''' </summary>
        Private m_ContinueStartPageIndex As Integer = 2
        ''' <summary>
        ''' Set only just before a close this form starts itself; FormClosing refuses any other
        ''' close while it is False.
        ''' </summary>
        Private m_CloseAllow As Boolean
        Private m_DeviceManagementInfoCollection As CDeviceManagementInfoCollection
        ''' <summary>
        ''' Read once, when the form is created.
        ''' </summary>
        Private m_LogFolder As String = CMaintenanceDataUtility.GetLogFolder()

        Public Property DeviceList() As v3.DataObjectV30B.CDeviceList = New v3.DataObjectV30B.CDeviceList Implements IWizardMain.DeviceList
        Public Property MaintenanceDevice() As MaintenanceData.CMaintenanceDevice = New MaintenanceData.CMaintenanceDevice Implements IWizardMain.MaintenanceDevice
        Public Property DeviceListSettingPath() As String Implements IWizardMain.DeviceListSettingPath
        Public Property TemplateFileName() As String Implements IWizardMain.TemplateFileName
        Public Property AppOption() As CAppOption Implements IWizardMain.AppOption
        Public Property TrackTypeIsPasswordOnly() As Boolean Implements IWizardMain.TrackTypeIsPasswordOnly
        Public Property ContinueFlag() As Boolean Implements IWizardMain.ContinueFlag

        Public Sub New()
            Text = Resource.CResourceUtility.getResource("Do_TrackMaintenance")
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            btnBack_Acs.Location = New Point(360, 428)
            btnNext_Acs.Location = New Point(445, 428)
            btnCancel.Location = New Point(537, 428)
            Controls.AddRange(New Control() {lblTitle_No, lblProcess_No, pnlClient_No, btnBack_Acs, btnNext_Acs, btnCancel})
            ClientSize = New Size(624, 464)
        End Sub

        ''' <summary>
        ''' Each read renumbers KeyIndex to the device's position, so three devices get 0, 1 and 2;
        ''' code that reads m_DeviceManagementInfoCollection directly, such as Load, skips this.
        ''' </summary>
        Public Property DeviceManagementInfoCollection() As CDeviceManagementInfoCollection Implements IWizardMain.DeviceManagementInfoCollection
            Get
                If m_DeviceManagementInfoCollection IsNot Nothing Then
                    For index As Integer = 0 To m_DeviceManagementInfoCollection.Count - 1
                        m_DeviceManagementInfoCollection(index).KeyIndex = index
                    Next
                End If
                Return m_DeviceManagementInfoCollection
            End Get
            Set(ByVal value As CDeviceManagementInfoCollection)
                m_DeviceManagementInfoCollection = value
            End Set
        End Property

        ''' <summary>
        ''' The program's device-list columns; where none are saved, the device columns the track
        ''' pages fill (a track device has no VLAN network, so no network column).
        ''' </summary>
        Public ReadOnly Property DeviceListSetting() As v2.Library.AppSetting.CAppGuiSetting Implements IWizardMain.DeviceListSetting
            Get
                Dim setting As v2.Library.AppSetting.CAppGuiSetting = v2.Library.AppSetting.CAppGuiSetting.CreateInstance(DeviceListSettingPath)
                ' Where no columns are saved, five defaults are added; unlike
                ' CDeviceListView.InitListView's default list, this one has no TypeOfNetwork
                ' column.
                If setting.DeviceListListSetting Is Nothing Then
                    setting.DeviceListListSetting = New v2.Library.GUI.ListViewLibrary.CListViewControl
                    For Each columnName As String In New String() {"GroupName", "RegisterName", "SysName", "HostAddress", "ModelName"}
                        setting.DeviceListListSetting.ListViewColumnDefineCollection.Add(New v2.Library.GUI.ListViewLibrary.CListViewColumnDefine(columnName, columnName, 100, HorizontalAlignment.Left, v2.Library.GUI.ListViewLibrary.CListViewControl.EComparerMode.String))
                    Next
                End If
                Return setting
            End Get
        End Property

        Public ReadOnly Property WizrardNextButton() As Button Implements IWizardMain.WizrardNextButton
            Get
                Return btnNext_Acs
            End Get
        End Property
        Public ReadOnly Property WizrardBackButton() As Button Implements IWizardMain.WizrardBackButton
            Get
                Return btnBack_Acs
            End Get
        End Property
        Public ReadOnly Property WizrardCancelButton() As Button Implements IWizardMain.WizrardCancelButton
            Get
                Return btnCancel
            End Get
        End Property
        Public ReadOnly Property TitleLabel() As Label Implements IWizardMain.TitleLabel
            Get
                Return lblTitle_No
            End Get
        End Property
        Public ReadOnly Property LogFolder() As String Implements IWizardMain.LogFolder
            Get
                Return m_LogFolder
            End Get
        End Property
        Public ReadOnly Property ControlToolTip() As ToolTip Implements IWizardMain.ControlToolTip
            Get
                Return ttpWizardBase
            End Get
        End Property
        Public ReadOnly Property HelpName() As String Implements IWizardMain.HelpName
            Get
                ' Built from the application's start folder on each read; HelpKeyword names the
                ' page inside it.
                Return Application.StartupPath & "\plugins\PSDA\runtime\Help\AdminToolHelp.chm"
            End Get
        End Property
        Public ReadOnly Property HelpKeyword() As String Implements IWizardMain.HelpKeyword
            Get
                Return "/data/PSDA_MultiEditTrack.html"
            End Get
        End Property

        Public Sub FileImport(ByVal objRequest As CRequest, ByRef objResult As CResult) Implements IWizardMain.FileImport
            RaiseEvent OnImportExecute(objRequest, objResult)
        End Sub

        Private Sub FWizardMain_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
            common.CUtil.InitFormStyle(Me)
            Resource.CResourceUtility.SetResource(Me, ttpWizardBase)
            ' The collection must be set before the form is shown, since this loop walks it; every
            ' device's network becomes "-".
            For Each info As CDeviceManagementInfo In m_DeviceManagementInfoCollection
                info.TypeOfNetwork = "-"
            Next
            ' The order of these calls fixes the page indices used elsewhere: 0 track mode, 1
            ' devices, 2 load (m_ContinueStartPageIndex), up to 6 write.
            addPage(New SelectTrackMode, "Do_SelectTrackManageMode")
            addPage(New SelectDevice, "Do_SelectDevice_TrackMaintenance")
            addPage(New LoadTrackDataResult, "Info_LoadFromDevice")
            addPage(New SelectTargetTrack, "Do_SelectTargetTrack")
            addPage(New TrackMaintenance, "Do_TrackMaintenance")
            addPage(New StartConfirm, "Info_StartConfirm")
            addPage(New WriteTrackDataResult, "Info_WriteToDevice")
            showPanel()
        End Sub

        Private Sub addPage(ByVal page As UserControl, ByVal titleKey As String)
            m_Panels.Add(page)
            m_Titles.Add(Resource.CResourceUtility.getResource(titleKey))
            ' Each page must implement IWizardPanel, or CType throws an InvalidCastException.
            Dim wizardPanel As IWizardPanel = CType(page, IWizardPanel)
            ' The lambdas re-raise each page's events as this form's events, so a host only needs
            ' to handle the form.
            AddHandler wizardPanel.OnChangeDeviceManagementInfo, Sub(info) RaiseEvent OnChangeDeviceManagementEvent(info)
            AddHandler wizardPanel.OnDeviceLockEvent, Sub(info, release) RaiseEvent OnDeviceLockEvent(info, release)
            AddHandler wizardPanel.OnDeviceAccessEvent, Sub(info, isEnd, status, message, message2) RaiseEvent OnDeviceAccessEvent(info, isEnd, status, message, message2)
        End Sub

        Private Sub showPanel()
            ' Count_Current is formatted with the one-based page number and the page count, for
            ' example 3 and 7 on the load page.
            lblProcess_No.Text = String.Format(Resource.CResourceUtility.getResource("Count_Current"), m_CurrentPage + 1, m_Panels.Count)
            lblTitle_No.Text = m_Titles(m_CurrentPage)
            Dim page As UserControl = m_Panels(m_CurrentPage)
            ' Only the current page stays in the panel; the other page objects keep their state in
            ' m_Panels.
            pnlClient_No.Controls.Clear()
            page.Dock = DockStyle.Fill
            pnlClient_No.Controls.Add(page)
            ' Next's text and enabled state are reset on every show before LoadData runs, so a
            ' page that disables or renames Next must do so in LoadData or later.
            btnNext_Acs.Text = Resource.CResourceUtility.getResource("Button_NextPage")
            btnNext_Acs.Enabled = True
            btnBack_Acs.Enabled = m_CurrentPage > 0
            CType(page, IWizardPanel).LoadData()
        End Sub

        Private Sub btnNext_Acs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNext_Acs.Click
            ' Moves forward while a later page exists. On the last page, ContinueFlag jumps back
            ' to the load page instead, from index 6 to 2, without passing device selection again.
            If m_CurrentPage + 1 < m_Panels.Count Then
                m_CurrentPage += 1
                showPanel()
            ElseIf ContinueFlag Then
                m_CurrentPage = m_ContinueStartPageIndex
                showPanel()
            Else
                ' Lets the Close below pass the FormClosing guard.
                m_CloseAllow = True
                DialogResult = DialogResult.OK
                Close()
            End If
        End Sub

        Private Sub btnBack_Acs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBack_Acs.Click
            If m_CurrentPage = 0 Then Return
            ' Going back from the load page hands its devices' locks back. This runs before the
            ' decrement because releaseDeviceLock raises only while m_CurrentPage is 2 or more.
            If m_CurrentPage = m_ContinueStartPageIndex Then releaseDeviceLock()
            m_CurrentPage -= 1
            showPanel()
        End Sub

        Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
            ' Answering No keeps the wizard open with nothing released.
            If MessageBox.Show(Me, Resource.CResourceUtility.getResource("Warning_WizardAbort"), Text, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.No Then Return
            m_CloseAllow = True
            ' The release is raised only if the wizard has reached the load page; from pages 0 and
            ' 1 nothing is raised.
            releaseDeviceLock()
            DialogResult = DialogResult.Cancel
            Close()
        End Sub

        Private Sub FWizardMain_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
            If m_CloseAllow Then Return
            ' A close not started here, such as the title-bar button, goes through Cancel and its
            ' question; if Cancel is disabled or the user answers No, m_CloseAllow stays False and
            ' the close is cancelled.
            If btnCancel.Enabled Then btnCancel.PerformClick()
            e.Cancel = Not m_CloseAllow
        End Sub

        ''' <summary>The devices selected and locked by the load are released.</summary>
        Private Sub releaseDeviceLock()
            Dim locked As New CDeviceManagementInfoCollection
            ' Reads through the property, so KeyIndex is renumbered first; each device with
            ' IsSelected1 set is taken as locked.
            For Each info As CDeviceManagementInfo In DeviceManagementInfoCollection
                If info.IsSelected1 Then locked.Add(info)
            Next
            If m_CurrentPage >= m_ContinueStartPageIndex AndAlso locked.Count > 0 Then RaiseEvent OnReleaseDeivceLockEvent(locked)
        End Sub

    End Class
End Namespace
