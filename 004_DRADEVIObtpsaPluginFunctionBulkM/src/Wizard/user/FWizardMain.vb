' Runs a six-page wizard for bulk user maintenance on devices, showing one panel at a time in
' pnlClient_No and moving between pages with the Next and Back buttons. Each panel's device events
' are hooked to this form and raised again as the form's own events for the host. On Load, every
' device in the shared device collection whose SysObjectId is VLAN-supported is probed on a worker
' thread. Once all replies are back, work on the window's thread rebuilds the collection with one
' entry per network type, and only then does the first panel load. The host must set
' DeviceManagementInfoCollection before the form loads. Closing is gated by m_CloseAllow so that
' only the Cancel, Next or finish paths can close the window.
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Wizard.common
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Resource
Imports System.Globalization
Imports System.Threading


Namespace Wizard.user
    ''' <summary>
    ''' Serves as the IWizardMain that each panel is handed, exposing the shared device collection,
    ''' buttons, settings and help keyword, and relaying panel events to the host.
    ''' </summary>
    Public Class FWizardMain
        Implements IWizardMain

        ''' <summary>
        ''' Panels in wizard order, where m_CurrentPage is the index; m_TitleList is filled in the
        ''' same order, so the same index gives the page title.
        ''' </summary>
        Private m_PanelList As IWizardPanelCollection
        Private m_TitleList As Specialized.StringCollection

        ''' <summary>
        ''' Zero-based page index; 0 is the SelectDevice page, which releaseDeviceLock and
        ''' endLoadFromDeviceCallback treat specially.
        ''' </summary>
        Private m_CurrentPage As Integer = 0

        ''' <summary>
        ''' Shared with the panels through DeviceManagementInfoCollection; endLoadFromDeviceCallback
        ''' replaces it wholesale after the VLAN probes.
        ''' </summary>
        Private m_DeviceManagementInfoCollection As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfoCollection
        Private m_DeviceList As New v3.DataObjectV30B.CDeviceList()

        Private m_MaintenanceDevice As New MaintenanceData.CMaintenanceDevice()

        Private m_LogFolder As String
        Private m_DeviceListSettingPath As String

        ''' <summary>
        ''' Maps a column name to a width that DeviceListSetting writes over the stored or default
        ''' width.
        ''' </summary>
        Private m_DeviceListWidth As New Hashtable()

        Private m_TemplateFileName As String


        ''' <summary>
        ''' When True, Next on the last page jumps back to m_ContinueStartPageIndex instead of
        ''' closing the wizard.
        ''' </summary>
        Private m_ContinueFlag As Boolean = False
        Private m_ContinueStartPageIndex As Integer

        Private m_AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption

#Region " VLAN adding "

        Public Delegate Function MfpAccessAsyncDelegate(ByVal _DeviceInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As DRADEVIO.bt.psa.v3.Library.Sdk2Com.CAbstractMfpAccess
        ''' <summary>
        ''' Probes started by VLANWork; set back to 0 once the collection is rebuilt, so showPanel
        ''' can tell whether replies are still outstanding.
        ''' </summary>
        Private m_nRequestSentCount As Integer = 0
        ''' <summary>
        ''' Replies counted on the window's thread; the reply that makes this equal to
        ''' m_nRequestSentCount triggers the rebuild.
        ''' </summary>
        Private m_nRequestReceivedCount As Integer = 0
        ''' <summary>
        ''' Host addresses that the probes report as VLAN-enabled; matched against HostAddress when
        ''' the collection is rebuilt.
        ''' </summary>
        Public VLANEnabledDeviceList2 As List(Of String) = New List(Of String)
        Private culture As CultureInfo
        Private m_VLANDeviceList As List(Of String) = New List(Of String)

#End Region


        Public Sub New()
            MyBase.New()

            CUtil.InitCulture(Me)

            InitializeComponent()
            ' The Cancel button (CancelButton gives it DialogResult.Cancel) asks first: under Mono, setting a modal form's
            ' DialogResult raises its closing, which would ask again before the click.
            btnCancel.DialogResult = Windows.Forms.DialogResult.None
        End Sub

        ''' <summary>
        ''' Starts the probes first: their callbacks are posted back to this thread and cannot run
        ''' until Load returns, so m_nRequestSentCount is final before any reply is counted.
        ''' </summary>
        Private Sub FWizardMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
            CUtil.InitFormStyle(Me)

            ' Throws if the host has not set DeviceManagementInfoCollection, because
            ' updateVLANData iterates it without a null check.
            updateVLANData()

            CResourceUtility.SetResource(Me, ttpWizardBase)

            m_LogFolder = CMaintenanceDataUtility.GetLogFolder()

            hlpWizardBase.HelpNamespace = Application.StartupPath & "\plugins\PSDA\runtime\Help\AdminToolHelp.chm"

            ' Names must match CListViewColumnDefine.ColumnName; e.g. the GroupName default of 100
            ' becomes 80 in DeviceListSetting.
            m_DeviceListWidth("GroupName") = 80
            m_DeviceListWidth("RegisterName") = 120
            m_DeviceListWidth("TypeOfNetwork") = 60
            m_DeviceListWidth("SysName") = 60
            m_DeviceListWidth("HostAddress") = 80
            m_DeviceListWidth("ModelName") = 120

            initPanelList()
            ' With probes outstanding, this shows the SelectDevice page with Next and Back
            ' disabled and leaves its LoadData to endLoadFromDeviceCallback.
            showPanel()
        End Sub

        ''' <summary>
        ''' The order of the Add calls fixes the page order, and each title must be added right
        ''' after its panel to keep both lists on the same index.
        ''' </summary>
        Private Sub initPanelList()
            m_PanelList = New IWizardPanelCollection

            m_TitleList = New Specialized.StringCollection


            m_PanelList.Add(New SelectDevice)
            Me.m_TitleList.Add(CResourceUtility.getResource("Do_SelectDevice_UserMaintenance"))


            m_PanelList.Add(New LoadUserDataResult)
            Me.m_TitleList.Add(CResourceUtility.getResource("Info_LoadFromDevice"))

            ' Index 1 is LoadUserDataResult, the second panel added, so a continued run starts
            ' again from loading user data off the devices.
            m_ContinueStartPageIndex = 1

            m_PanelList.Add(New SelectTargetUser)
            Me.m_TitleList.Add(CResourceUtility.getResource("Do_SelectTargetUser"))

            m_PanelList.Add(New UserMaintenance)
            Me.m_TitleList.Add(CResourceUtility.getResource("Do_UserMaintenance"))

            m_PanelList.Add(New StartConfirm)
            Me.m_TitleList.Add(CResourceUtility.getResource("Info_StartConfirm"))

            m_PanelList.Add(New WriteUserDataResult)
            Me.m_TitleList.Add(CResourceUtility.getResource("Info_WriteToDevice"))


        End Sub

        Private Sub showPanel()

            ' Shows a one-based position, e.g. m_CurrentPage 2 of 6 panels formats as 3 and 6 in
            ' the resource pattern.
            lblProcess_No.Text = String.Format(CResourceUtility.getResource("Count_Current"), m_CurrentPage + 1, m_PanelList.Count)

            ' Only when the default font is Microsoft Sans Serif is the title switched to bold
            ' Tahoma; if creating the font fails, the label keeps its font.
            If Control.DefaultFont.Name.Equals("Microsoft Sans Serif") Then
                ' It is very slow to create font object from font name. Also so error happens. It is error cause
                Try
                    lblTitle_No.Font = New Font("Tahoma", Control.DefaultFont.Size, FontStyle.Bold)
                Catch ex As Exception

                End Try
            End If
            lblTitle_No.Text = Me.m_TitleList.Item(m_CurrentPage)

            ' Panel instances are created once in initPanelList and reused, so a page keeps its
            ' state across visits.
            Dim pnlClient As System.Windows.Forms.UserControl = m_PanelList.Item(m_CurrentPage)
            CUtil.InitFont(pnlClient.Controls)

            ' Only one panel is hosted at a time; the previous page's panel is removed before the
            ' new one is added.
            If Me.pnlClient_No.Controls.Count > 0 Then
                Me.pnlClient_No.Controls.Clear()
            End If

            If (Not pnlClient.Name Is Nothing) Then

                ' Sets the F1 help keyword used by lnkHelp and HelpKeyword; a panel name not
                ' listed here keeps the previous page's keyword.
                Select Case pnlClient.Name
                    Case "SelectDevice"
                        hlpWizardBase.SetHelpKeyword(Me, "/data/PSDA_MultiEditUser.html#MultiUser2")

                    Case "LoadUserDataResult"
                        hlpWizardBase.SetHelpKeyword(Me, "/data/PSDA_MultiEditUser.html#MultiUser3")


                    Case "SelectTargetUser"
                        hlpWizardBase.SetHelpKeyword(Me, "/data/PSDA_MultiEditUser.html#MultiUser4")

                    Case "UserMaintenance"
                        hlpWizardBase.SetHelpKeyword(Me, "/data/PSDA_MultiEditUser.html#MultiUser6")

                    Case "StartConfirm"
                        hlpWizardBase.SetHelpKeyword(Me, "/data/PSDA_MultiEditUser.html#MultiUser7")

                    Case "WriteUserDataResult"
                        hlpWizardBase.SetHelpKeyword(Me, "/data/PSDA_MultiEditUser.html#MultiUser8")

                End Select
            End If

            Me.pnlClient_No.Controls.Add(pnlClient)


            ' Both buttons are enabled for every page here; the SelectDevice branch below may
            ' disable them again while probes run.
            btnNext_Acs.Text = CResourceUtility.getResource("Button_NextPage")

            btnNext_Acs.Enabled = True

            btnBack_Acs.Enabled = True
            ' Every page other than SelectDevice reloads its data each time it is shown.
            If pnlClient.Name.CompareTo("SelectDevice") <> 0 Then
                Dim wizardPanel As IWizardPanel = pnlClient

                ' Each handler is removed before it is added because the same panel object is
                ' shown again on later visits; without the removal, each visit would add one more
                ' subscription and events would be raised several times.
                RemoveHandler wizardPanel.OnChangeDeviceManagementInfo, AddressOf Me.OnChangeDeviceManagement
                AddHandler wizardPanel.OnChangeDeviceManagementInfo, AddressOf Me.OnChangeDeviceManagement

                RemoveHandler wizardPanel.OnDeviceLockEvent, AddressOf Me.OnDeviceLock
                AddHandler wizardPanel.OnDeviceLockEvent, AddressOf Me.OnDeviceLock

                RemoveHandler wizardPanel.OnDeviceAccessEvent, AddressOf Me.OnDeviceAccess
                AddHandler wizardPanel.OnDeviceAccessEvent, AddressOf Me.OnDeviceAccess

                wizardPanel.LoadData()
            End If

            ' SelectDevice loads here only when no probes are pending; otherwise its wiring and
            ' LoadData are done by endLoadFromDeviceCallback after the rebuild.
            If pnlClient.Name.CompareTo("SelectDevice") = 0 AndAlso m_nRequestSentCount = 0 Then
                Dim wizardPanel As IWizardPanel = pnlClient

                RemoveHandler wizardPanel.OnChangeDeviceManagementInfo, AddressOf Me.OnChangeDeviceManagement
                AddHandler wizardPanel.OnChangeDeviceManagementInfo, AddressOf Me.OnChangeDeviceManagement

                RemoveHandler wizardPanel.OnDeviceLockEvent, AddressOf Me.OnDeviceLock
                AddHandler wizardPanel.OnDeviceLockEvent, AddressOf Me.OnDeviceLock

                RemoveHandler wizardPanel.OnDeviceAccessEvent, AddressOf Me.OnDeviceAccess
                AddHandler wizardPanel.OnDeviceAccessEvent, AddressOf Me.OnDeviceAccess

                wizardPanel.LoadData()
            ElseIf pnlClient.Name.CompareTo("SelectDevice") = 0 AndAlso m_nRequestSentCount > 0 Then
                ButtonChange(False)
            End If
        End Sub

#Region " VLAN adding "
        ' Asynchronous call
        Private Function startLoadFromDevice(ByVal _DeviceInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As DRADEVIO.bt.psa.v3.Library.Sdk2Com.CAbstractMfpAccess
            ' Runs on a thread-pool thread through BeginInvoke in VLANWork; the returned probe is
            ' collected in endLoadFromDeviceCallback through EndInvoke.
            Dim ret As DRADEVIO.bt.psa.v3.Library.Sdk2Com.CAbstractMfpAccess = Nothing
            Try
                Dim objUICultureinfo As CultureInfo = New CultureInfo(CultureInfo.CurrentUICulture.Name)
                Me.culture = objUICultureinfo
                Thread.CurrentThread.CurrentUICulture = Me.culture

                ret = New DRADEVIO.bt.psa.v3.Library.Sdk2Com.CDeviceVLANSupportConfirm(CMaintenanceDataUtility.GetLogFolder())

                ' Device address, identity and credentials are copied from the device entry so
                ' that the probe can reach it.
                ret.HostAddress = _DeviceInfo.HostAddress
                ret.SysOID = _DeviceInfo.SysObjectId
                ret.RegisteredMfpName = _DeviceInfo.RegisterName
                ret.AdminPassword = _DeviceInfo.AdminInfo.Password

                ret.TargetDevice.HostAddress = _DeviceInfo.HostAddress
                ret.OapUserName = _DeviceInfo.OpenApiInfo.OpenApiUserName
                ret.OapPassword = _DeviceInfo.OpenApiInfo.OpenApiPassword

                ' Raised on the worker thread before Execute, so any handler on the host side runs
                ' off the window's thread.
                RaiseEvent OnDeviceLockEvent(_DeviceInfo, False)
                RaiseEvent OnDeviceAccessEvent(_DeviceInfo, False, 0, "", "")

                ret.Execute()

                ' Appends to the list shared by all probes, which endLoadFromDeviceCallback reads
                ' only after the last reply.
                For Each sVLANDevice As String In ret.VLANEnabledDeviceList
                    VLANEnabledDeviceList2.Add(sVLANDevice)
                Next
            Catch ex As Exception
            End Try

            Return ret

        End Function

        ''' <summary>
        ''' Starts the probes and then, without waiting, marks every entry Gray and unselected.
        ''' </summary>
        Private Sub updateVLANData()
            VLANWork()
            For nId As Integer = 0 To Me.m_DeviceManagementInfoCollection.Count - 1
                Me.m_DeviceManagementInfoCollection.Item(nId).ResultStatus = bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo.EResultStatus.Gray
                Me.m_DeviceManagementInfoCollection.Item(nId).IsSelected1 = False
            Next
        End Sub

        ''' <summary>
        ''' A probe's completion callback first arrives on the worker thread and is posted back to
        ''' the window's thread, where it is handled a second time.
        ''' </summary>
        Private Sub endLoadFromDeviceCallback(ByVal ar As System.IAsyncResult)
            Dim WizardPanel As System.Windows.Forms.UserControl
            Try
                ' The probes answer on worker threads: the list is rebuilt on the window's thread, once its Load has counted every probe.
                If Threading.Thread.CurrentThread.IsThreadPoolThread Then
                    BeginInvoke(New AsyncCallback(AddressOf endLoadFromDeviceCallback), ar)
                    Return
                End If
                ' AsyncState is the delegate that VLANWork passed as the last BeginInvoke
                ' argument; EndInvoke on it returns the probe.
                Dim deleg As MfpAccessAsyncDelegate = CType(ar.AsyncState, MfpAccessAsyncDelegate)
                Dim mfpAccess As DRADEVIO.bt.psa.v3.Library.Sdk2Com.CAbstractMfpAccess = deleg.EndInvoke(ar)

                m_nRequestReceivedCount += 1
                ' Only the last reply rebuilds, e.g. with three VLAN-supported devices, nothing
                ' happens until the third reply is counted.
                If m_nRequestReceivedCount = m_nRequestSentCount Then
                    Dim newOne As New bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfoCollection()

                    Dim nDM As bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo = Nothing
                    For Each item As bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo In Me.m_DeviceManagementInfoCollection
                        ' A VLAN-supported device listed as enabled gets two entries, NW1 and NW2;
                        ' a supported but unlisted one gets NW1; any other gets "-". E.g. devices
                        ' A (listed), B (supported, unlisted) and C (unsupported) become four
                        ' entries: A/NW1, A/NW2, B/NW1, C/-.
                        If DRADEVIO.bt.psa.v3.Library.Sdk2Com.CAbstractMfpAccess.IsVLANSupportedDevice(item.SysObjectId) Then
                            If VLANEnabledDeviceList2.Contains(item.HostAddress) Then
                                nDM = item.Copy()
                                nDM.TypeOfNetwork = "NW1"
                                newOne.Add(nDM)

                                nDM = item.Copy()
                                nDM.TypeOfNetwork = "NW2"
                                newOne.Add(nDM)
                            Else
                                nDM = item.Copy()
                                nDM.TypeOfNetwork = "NW1"
                                newOne.Add(nDM)
                            End If
                        Else
                            nDM = item.Copy()
                            nDM.TypeOfNetwork = "-"
                            newOne.Add(nDM)
                        End If
                    Next

                    ' The rebuilt list replaces the shared one; the next Get of
                    ' DeviceManagementInfoCollection renumbers KeyIndex 0 to 3 for the four-entry
                    ' example.
                    Me.DeviceManagementInfoCollection = newOne.Copy()
                    ' Only the SelectDevice page is reloaded here, with the same handler wiring as
                    ' showPanel, so that it shows the rebuilt list and the buttons are released.
                    If m_CurrentPage = 0 Then

                        ButtonChange(True)

                        WizardPanel = m_PanelList.Item(m_CurrentPage)
                        CUtil.InitFont(WizardPanel.Controls)

                        Dim setPanel As IWizardPanel = WizardPanel

                        RemoveHandler setPanel.OnChangeDeviceManagementInfo, AddressOf Me.OnChangeDeviceManagement
                        AddHandler setPanel.OnChangeDeviceManagementInfo, AddressOf Me.OnChangeDeviceManagement

                        RemoveHandler setPanel.OnDeviceLockEvent, AddressOf Me.OnDeviceLock
                        AddHandler setPanel.OnDeviceLockEvent, AddressOf Me.OnDeviceLock

                        RemoveHandler setPanel.OnDeviceAccessEvent, AddressOf Me.OnDeviceAccess
                        AddHandler setPanel.OnDeviceAccessEvent, AddressOf Me.OnDeviceAccess

                        setPanel.LoadData()
                    End If
                    ' Reset some flag
                    m_nRequestSentCount = 0
                End If
            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' Next and Back are switched together; Cancel is not affected.
        ''' </summary>
        Private Sub ButtonChange(ByVal bolChange As Boolean)
            btnNext_Acs.Enabled = bolChange
            btnBack_Acs.Enabled = bolChange
        End Sub

        ''' <summary>
        ''' One delegate instance serves every probe and is also passed as the async state so the
        ''' callback can call EndInvoke on it.
        ''' </summary>
        Private Sub VLANWork()
            Dim x As MfpAccessAsyncDelegate = New MfpAccessAsyncDelegate(AddressOf startLoadFromDevice)
            Dim ar As System.IAsyncResult

            For Each item As bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo In Me.m_DeviceManagementInfoCollection
                ' When no device is VLAN-supported, no probe starts, m_nRequestSentCount stays 0
                ' and the callback never runs, so showPanel loads SelectDevice at once.
                If DRADEVIO.bt.psa.v3.Library.Sdk2Com.CAbstractMfpAccess.IsVLANSupportedDevice(item.SysObjectId) Then
                    ar = x.BeginInvoke(item, AddressOf Me.endLoadFromDeviceCallback, x)
                    m_nRequestSentCount += 1
                Else
                    ' Devices that are not probed get "-" right away, which the rebuild would also
                    ' give them.
                    item.TypeOfNetwork = "-"
                End If
            Next
        End Sub

#End Region

        Private Sub btnNext_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext_Acs.Click

            ' With six panels, pages 0 to 4 simply advance.
            If m_CurrentPage + 1 < m_PanelList.Count Then
                m_CurrentPage += 1
                showPanel()

            ElseIf m_CurrentPage = (m_PanelList.Count - 1) AndAlso Me.m_ContinueFlag Then
                m_CurrentPage = m_ContinueStartPageIndex
                showPanel()

            Else
                ' m_CloseAllow is set before Close so that FWizardMain_Closing lets this close
                ' through.
                Me.m_CloseAllow = True
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()


            End If
        End Sub

        Private Sub btnBack_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack_Acs.Click
            If m_CurrentPage > 0 Then
                ' Leaving page 1 for page 0 releases the device locks; this call must come before
                ' the decrement, because releaseDeviceLock does nothing while m_CurrentPage is 0.
                If m_CurrentPage = 1 Then
                    releaseDeviceLock()

                End If
                m_CurrentPage -= 1
                showPanel()

            End If
        End Sub

        Public Property DeviceManagementInfoCollection() As bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfoCollection Implements IWizardMain.DeviceManagementInfoCollection
            Get
                ' Each Get renumbers KeyIndex to the entry's position, so KeyIndex always matches
                ' the index a panel sees.
                If Not m_DeviceManagementInfoCollection Is Nothing Then
                    For i As Integer = 0 To m_DeviceManagementInfoCollection.Count - 1
                        m_DeviceManagementInfoCollection.Item(i).KeyIndex = i
                    Next
                End If
                Return m_DeviceManagementInfoCollection
            End Get
            Set(ByVal Value As bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfoCollection)
                m_DeviceManagementInfoCollection = Value
            End Set
        End Property

        Public ReadOnly Property WizrardBackButton() As System.Windows.Forms.Button Implements IWizardMain.WizrardBackButton
            Get
                Return btnBack_Acs
            End Get
        End Property

        Public ReadOnly Property WizrardCancelButton() As System.Windows.Forms.Button Implements IWizardMain.WizrardCancelButton
            Get
                Return btnCancel
            End Get
        End Property

        Public ReadOnly Property WizrardNextButton() As System.Windows.Forms.Button Implements IWizardMain.WizrardNextButton
            Get
                Return btnNext_Acs
            End Get
        End Property

        Public ReadOnly Property TitleLabel() As System.Windows.Forms.Label Implements IWizardMain.TitleLabel
            Get
                Return lblTitle_No
            End Get
        End Property


        Public Property DeviceList() As v3.DataObjectV30B.CDeviceList Implements IWizardMain.DeviceList
            Get
                Return m_DeviceList
            End Get
            Set(ByVal Value As v3.DataObjectV30B.CDeviceList)
                m_DeviceList = Value
            End Set
        End Property

        Public Property MaintenanceDevice() As MaintenanceData.CMaintenanceDevice Implements IWizardMain.MaintenanceDevice
            Get
                Return m_MaintenanceDevice
            End Get
            Set(ByVal Value As MaintenanceData.CMaintenanceDevice)
                m_MaintenanceDevice = Value
            End Set
        End Property

        ''' <summary>
        ''' Only the Yes answer closes; the constructor cleared this button's DialogResult so that
        ''' the click alone does not close the form.
        ''' </summary>
        Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

            ' The warning's caption is the ProductName of the running assembly's file version
            ' info.
            Dim fvinfo As FileVersionInfo = FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location)

            Dim result As DialogResult = MessageBox.Show(CResourceUtility.getResource("Warning_WizardAbort"), _
                                                         fvinfo.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)

            If result = Windows.Forms.DialogResult.No Then
                ' None keeps the modal form open after the No answer.
                Me.DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            Else
                ' Set before Close so FWizardMain_Closing does not ask again, and locks are
                ' released before the dialog ends.
                Me.m_CloseAllow = True

                releaseDeviceLock()
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()

            End If
        End Sub


        ''' <summary>
        ''' Collects the entries marked IsSelected1 and asks the host to release their locks, but
        ''' only off page 0 and only when at least one entry is selected.
        ''' </summary>
        Private Sub releaseDeviceLock()

            Dim lockInfoCollection As New bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfoCollection()

            For Each item As bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo In Me.DeviceManagementInfoCollection
                If item.IsSelected1 Then
                    lockInfoCollection.Add(item)
                End If
            Next

            If Me.m_CurrentPage <> 0 AndAlso lockInfoCollection.Count > 0 Then
                RaiseEvent OnReleaseDeivceLockEvent(lockInfoCollection)
            End If

        End Sub

        ''' <summary>
        ''' Gate read by FWizardMain_Closing; only the Cancel and finish paths set it.
        ''' </summary>
        Private m_CloseAllow As Boolean = False

        ''' <summary>
        ''' A close from outside the buttons, e.g. the title-bar button, is routed through Cancel if
        ''' it is enabled, else through Next, else refused. After the click, the close goes ahead
        ''' only if that path set m_CloseAllow. For example, Next on a middle page just advances the
        ''' page and the close is cancelled.
        ''' </summary>
        Private Sub FWizardMain_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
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

        Public ReadOnly Property LogFolder() As String Implements IWizardMain.LogFolder
            Get
                Return m_LogFolder
            End Get
        End Property



        Public ReadOnly Property ControlToolTip() As System.Windows.Forms.ToolTip Implements IWizardMain.ControlToolTip
            Get
                Return ttpWizardBase
            End Get
        End Property

        ''' <summary>
        ''' Builds a new settings object from m_DeviceListSettingPath on every Get. When no column
        ''' list is stored, six columns at width 100 are added, and then any column named in
        ''' m_DeviceListWidth gets that width instead.
        ''' </summary>
        Public ReadOnly Property DeviceListSetting() As v2.Library.AppSetting.CAppGuiSetting Implements IWizardMain.DeviceListSetting
            Get
                Dim appSetting As bt.psa.v2.Library.AppSetting.CAppGuiSetting = _
                                    bt.psa.v2.Library.AppSetting.CAppGuiSetting.CreateInstance(Me.m_DeviceListSettingPath)

                If (appSetting.DeviceListListSetting Is Nothing) Then
                    appSetting.DeviceListListSetting = New bt.psa.v2.Library.GUI.ListViewLibrary.CListViewControl()
                    appSetting.DeviceListListSetting.ListViewColumnDefineCollection.Add(New bt.psa.v2.Library.GUI.ListViewLibrary.CListViewColumnDefine("GroupName", "GroupName", 100, HorizontalAlignment.Left, bt.psa.v2.Library.GUI.ListViewLibrary.CListViewControl.EComparerMode.String))
                    appSetting.DeviceListListSetting.ListViewColumnDefineCollection.Add(New bt.psa.v2.Library.GUI.ListViewLibrary.CListViewColumnDefine("RegisterName", "RegisterName", 100, HorizontalAlignment.Left, bt.psa.v2.Library.GUI.ListViewLibrary.CListViewControl.EComparerMode.String))
                    appSetting.DeviceListListSetting.ListViewColumnDefineCollection.Add(New bt.psa.v2.Library.GUI.ListViewLibrary.CListViewColumnDefine("TypeOfNetwork", "TypeOfNetwork", 100, HorizontalAlignment.Left, bt.psa.v2.Library.GUI.ListViewLibrary.CListViewControl.EComparerMode.String))
                    appSetting.DeviceListListSetting.ListViewColumnDefineCollection.Add(New bt.psa.v2.Library.GUI.ListViewLibrary.CListViewColumnDefine("SysName", "SysName", 100, HorizontalAlignment.Left, bt.psa.v2.Library.GUI.ListViewLibrary.CListViewControl.EComparerMode.String))
                    appSetting.DeviceListListSetting.ListViewColumnDefineCollection.Add(New bt.psa.v2.Library.GUI.ListViewLibrary.CListViewColumnDefine("HostAddress", "HostAddress", 100, HorizontalAlignment.Left, bt.psa.v2.Library.GUI.ListViewLibrary.CListViewControl.EComparerMode.String))
                    appSetting.DeviceListListSetting.ListViewColumnDefineCollection.Add(New bt.psa.v2.Library.GUI.ListViewLibrary.CListViewColumnDefine("ModelName", "ModelName", 100, HorizontalAlignment.Left, bt.psa.v2.Library.GUI.ListViewLibrary.CListViewControl.EComparerMode.String))
                End If

                For Each columnDefine As bt.psa.v2.Library.GUI.ListViewLibrary.CListViewColumnDefine In appSetting.DeviceListListSetting.ListViewColumnDefineCollection
                    If m_DeviceListWidth.ContainsKey(columnDefine.ColumnName) Then
                        columnDefine.Width = Convert.ToInt32(m_DeviceListWidth.Item(columnDefine.ColumnName))
                    End If
                Next

                Return appSetting
            End Get
        End Property

        Public Property DeviceListSettingPath() As String Implements IWizardMain.DeviceListSettingPath
            Get
                Return m_DeviceListSettingPath
            End Get
            Set(ByVal Value As String)
                m_DeviceListSettingPath = Value
            End Set
        End Property

        ''' <summary>
        ''' Relays the import request to the host through OnImportExecute; objResult is ByRef, so a
        ''' handler that replaces it changes what the caller receives.
        ''' </summary>
        Public Sub FileImport(ByVal objRequest As bt.psa.v2.Library.FileImportLib.Data.CRequest, ByRef objResult As bt.psa.v2.Library.FileImportLib.Data.CResult) Implements IWizardMain.FileImport
            RaiseEvent OnImportExecute(objRequest, objResult)
        End Sub

        Public Event OnImportExecute(ByVal objRequest As bt.psa.v2.Library.FileImportLib.Data.CRequest, ByRef objResult As bt.psa.v2.Library.FileImportLib.Data.CResult) Implements IWizardMain.OnImportExecute

        Public Property TemplateFileName() As String Implements IWizardMain.TemplateFileName
            Get
                Return m_TemplateFileName
            End Get
            Set(ByVal Value As String)
                m_TemplateFileName = Value
            End Set
        End Property

        Public Event OnChangeDeviceManagementEvent(ByVal _DeviceManagementInfo As bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)


        ''' <summary>
        ''' Exceptions from host handlers are swallowed so that a failing handler cannot break the
        ''' panel that raised the change.
        ''' </summary>
        Private Sub OnChangeDeviceManagement(ByVal _DeviceManagementInfo As bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
            Try
                RaiseEvent OnChangeDeviceManagementEvent(_DeviceManagementInfo)
            Catch ex As Exception
            End Try
        End Sub


        Public Event OnDeviceLockEvent(ByVal targetInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal releaseLock As Boolean)

        ''' <summary>
        ''' Relays a panel's lock request to the host unchanged; also raised by startLoadFromDevice
        ''' before each probe.
        ''' </summary>
        Public Sub OnDeviceLock(ByVal targetInfo As bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
            ByVal releaseLock As Boolean)
            RaiseEvent OnDeviceLockEvent(targetInfo, releaseLock)
        End Sub

        Public Event OnDeviceAccessEvent(ByVal targetInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal isEnd As Boolean, ByVal nStatus As Integer, ByVal sMsg As String, ByVal sMsg2 As String)
        ''' <summary>
        ''' Relays a panel's device-access progress to the host unchanged.
        ''' </summary>
        Public Sub OnDeviceAccess(ByVal targetInfo As bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
            ByVal isEnd As Boolean, ByVal nStatus As Integer, ByVal sMsg As String, ByVal sMsg2 As String)
            RaiseEvent OnDeviceAccessEvent(targetInfo, isEnd, nStatus, sMsg, sMsg2)
        End Sub

        Public Event OnReleaseDeivceLockEvent(ByVal targetInfoList As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfoCollection)

        Public Sub OnReleaseDeivceLock(ByVal targetInfoList As bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfoCollection)
            RaiseEvent OnReleaseDeivceLockEvent(targetInfoList)
        End Sub


        Public Property ContinueFlag() As Boolean Implements IWizardMain.ContinueFlag
            Get
                Return m_ContinueFlag
            End Get
            Set(ByVal Value As Boolean)
                m_ContinueFlag = Value
            End Set
        End Property

        ''' <summary>
        ''' Opens the help file at the keyword that showPanel set for the current page.
        ''' </summary>
        Private Sub lnkHelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
            System.Windows.Forms.Help.ShowHelp(New Control(), hlpWizardBase.HelpNamespace, hlpWizardBase.GetHelpNavigator(Me), hlpWizardBase.GetHelpKeyword(Me))
        End Sub

        ''' <summary>
        ''' Returns the keyword set by showPanel for the page currently shown.
        ''' </summary>
        Public ReadOnly Property HelpKeyword() As String Implements IWizardMain.HelpKeyword
            Get
                Return hlpWizardBase.GetHelpKeyword(Me)
            End Get
        End Property

        Public ReadOnly Property HelpName() As String Implements IWizardMain.HelpName
            Get
                Return hlpWizardBase.HelpNamespace
            End Get
        End Property


        Public Property AppOption() As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption Implements IWizardMain.AppOption
            Get
                Return m_AppOption
            End Get
            Set(ByVal Value As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption)
                m_AppOption = Value
            End Set
        End Property

    End Class
End Namespace
