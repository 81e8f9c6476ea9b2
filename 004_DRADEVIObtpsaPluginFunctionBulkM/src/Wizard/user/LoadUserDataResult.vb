' Reads the user-authentication data of each selected device on its own thread-pool worker and
' shows each device's progress and outcome in a list row. LoadData builds one row per selected
' device, keyed by host address and network, disables the wizard buttons, starts the observer
' timer and begins one asynchronous startLoadFromDevice call per device. Each worker's result
' returns through endLoadFromDeviceCallback and is marshalled to the UI thread, where
' updateLoadResult adds the devices read to the shared device list and sets each row's final image
' and text. Progress events take the same route to updateLoadProgress. The timer waits until no
' row is still waiting or in progress, then publishes the maintenance data and re-enables the
' buttons.
Imports System.Globalization
Imports System.Threading
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v2.Library.GUI.ListViewLibrary
Imports DRADEVIO.bt.psa.v3.DataObjectV30B
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.Library.Sdk2Com

Namespace Wizard.user
    ''' <summary>
    ''' The user wizard's load page: reads the users of each device selected (its network's users
    ''' on a VLAN device), one device a thread, shows each device's progress and result, and hands
    ''' the devices read, as the maintenance data, to the next pages. A device that does not
    ''' authenticate its users itself is shown as not a target.
    ''' </summary>
    Public Class LoadUserDataResult
        Implements IWizardPanel

        Public Sub New()
            MyBase.New()
            InitializeComponent()
            common.CUtil.InitFont(Controls)
        End Sub

        ''' <summary>
        ''' State-image indexes of a row: the timer treats START and PROGRESS as unfinished, and
        ''' updateLoadProgress never overwrites SUCCESS or ERROR.
        ''' </summary>
        Private Const IMG_INDEX_START As Integer = 0
        Private Const IMG_INDEX_PROGRESS As Integer = 1
        Private Const IMG_INDEX_SUCCESS As Integer = 2
        Private Const IMG_INDEX_ERROR As Integer = 3

        ''' <summary>
        ''' Matches startLoadFromDevice so BeginInvoke can run it on a pool thread and EndInvoke can
        ''' hand back the access object it built.
        ''' </summary>
        Private Delegate Function MfpAccessAsyncDelegate(ByVal _DeviceInfo As CDeviceManagementInfo) As CAbstractMfpAccess

        Private m_strLabelShowResult As String = Resource.CResourceUtility.getResource("Info_Result_Reading")
        Private m_strStatus_0 As String = Resource.CResourceUtility.getResource("Status_Waiting")
        Private m_strStatus_1 As String = Resource.CResourceUtility.getResource("Status_Progress_Percentage")
        Private m_strStatus_2 As String = Resource.CResourceUtility.getResource("Status_Progress_Reading")
        Private m_strLogNearFullError As String = Resource.CResourceUtility.getResource("LogStatus_NearFull")
        Private m_strLogFullError As String = Resource.CResourceUtility.getResource("LogStatus_Full")
        Private m_strStatus_ERROR_Connection As String = Resource.CResourceUtility.getResource("Status_Error_Connection")
        Private m_strStatus_ERROR_NotDevice As String = Resource.CResourceUtility.getResource("Status_Error_AuthType_NotDevice")
        Private listCountLable As String = Resource.CResourceUtility.getResource("Count_Device")

        Private m_LogFolder As String
        Private m_DeviceManagementInfoCollection As CDeviceManagementInfoCollection
        Private m_DeviceList As CDeviceList
        Private m_DeviceListSetting As v2.Library.AppSetting.CAppGuiSetting
        Private m_AppOption As CAppOption
        Private myNextButton As Button
        Private myBackButton As Button
        Private myCancelButton As Button
        Private m_ListViewControl As CListViewControl
        ''' <summary>
        ''' -1 until a column header is clicked.
        ''' </summary>
        Private m_SortColumn As Integer = -1
        ''' <summary>
        ''' Captured in LoadData on the UI thread and applied to each worker thread in
        ''' startLoadFromDevice.
        ''' </summary>
        Private culture As CultureInfo

        Public Event OnChangeDeviceManagementInfo(ByVal DeviceManagementInfo As CDeviceManagementInfo) Implements IWizardPanel.OnChangeDeviceManagementInfo
        Public Event OnDeviceAccessEvent(ByVal targetInfo As CDeviceManagementInfo, ByVal isEnd As Boolean, ByVal nStatus As Integer, ByVal sMsg As String, ByVal sMsg2 As String) Implements IWizardPanel.OnDeviceAccessEvent
        Public Event OnDeviceLockEvent(ByVal targetInfo As CDeviceManagementInfo, ByVal releaseLock As Boolean) Implements IWizardPanel.OnDeviceLockEvent

        Public Sub LoadData() Implements IWizardPanel.LoadData
            Resource.CResourceUtility.SetResource(Me, Me.ToolTip1)
            Dim main As IWizardMain = CType(Me.ParentForm, IWizardMain)
            m_DeviceManagementInfoCollection = main.DeviceManagementInfoCollection
            m_DeviceList = main.DeviceList
            ' Cleared so the device list holds only devices read in this pass; the timer later
            ' builds the maintenance data from it.
            m_DeviceList.Clear()
            myNextButton = main.WizrardNextButton
            myBackButton = main.WizrardBackButton
            myCancelButton = main.WizrardCancelButton
            m_AppOption = main.AppOption
            m_LogFolder = main.LogFolder
            m_DeviceListSetting = main.DeviceListSetting
            main.ControlToolTip.SetToolTip(myNextButton, Resource.CResourceUtility.getResource("Info_Next_BulkMaintenance"))
            initListView()
            showDeviceManagementInfoCollection()
            ' All three buttons stay disabled until ObserverTimer_Tick sees every row finished, so
            ' the page cannot be left mid-read.
            myNextButton.Enabled = False
            myBackButton.Enabled = False
            myCancelButton.Enabled = False
            culture = New CultureInfo(CultureInfo.CurrentUICulture.Name)

            ' Removing the handler first keeps a repeated LoadData from subscribing the tick
            ' handler twice.
            RemoveHandler ObserverTimer.Tick, AddressOf ObserverTimer_Tick
            AddHandler ObserverTimer.Tick, AddressOf ObserverTimer_Tick
            ObserverTimer.Start()
            Dim asyncDelegate As MfpAccessAsyncDelegate = AddressOf startLoadFromDevice
            For Each deviceInfo As CDeviceManagementInfo In m_DeviceManagementInfoCollection
                If deviceInfo.IsSelected1 Then
                    ' The delegate itself is passed as the async state because EndInvoke must be
                    ' called on the instance that began the call.
                    asyncDelegate.BeginInvoke(deviceInfo, New AsyncCallback(AddressOf endLoadFromDeviceCallback), asyncDelegate)
                End If
            Next
        End Sub

        ''' <summary>The page's device list (its first column the row's own text).</summary>
        Private Sub initListView()
            m_ListViewControl = common.CDeviceListView.InitListView(ltvDeviceList, m_DeviceListSetting, "Status")
            ltvDeviceList.StateImageList = ImageList1
            RemoveHandler ltvDeviceList.ColumnClick, AddressOf listView_ColumnClick
            AddHandler ltvDeviceList.ColumnClick, AddressOf listView_ColumnClick
        End Sub

        Private Sub listView_ColumnClick(ByVal sender As Object, ByVal e As ColumnClickEventArgs)
            m_SortColumn = e.Column
            ' Sorts the shared list view through its controller, by the column index the header
            ' click reports.
            m_ListViewControl.SortColumn(m_SortColumn)
        End Sub

        Private Sub showDeviceManagementInfoCollection()
            Dim displayColumns As CListViewColumnDefineCollection = m_ListViewControl.ListViewColumnDefineCollection.GetDisplayColumnDefineCollection()
            Dim count As Integer = 0
            ltvDeviceList.Items.Clear()
            For Each info As CDeviceManagementInfo In m_DeviceManagementInfoCollection
                If Not info.IsSelected1 Then Continue For
                count += 1
                ' The row's own text is the status column, starting as the waiting text; the
                ' display columns follow as subitems.
                Dim item As New ListViewItem(m_strStatus_0)
                item.Tag = info.HostAddress & "|" & info.TypeOfNetwork
                item.StateImageIndex = IMG_INDEX_START
                For Each column As CListViewColumnDefine In displayColumns
                    ' Subitems are added in display-column order; a column name not matched here
                    ' gets no cell, so later values shift left.
                    Select Case column.ColumnName
                        Case "GroupName"
                            item.SubItems.Add(info.GroupName)
                        Case "RegisterName"
                            item.SubItems.Add(info.RegisterName)
                        Case "TypeOfNetwork"
                            item.SubItems.Add(info.TypeOfNetwork)
                        Case "SysName"
                            item.SubItems.Add(info.SysName)
                        Case "HostAddress"
                            item.SubItems.Add(info.HostAddress)
                        Case "ModelName"
                            item.SubItems.Add(info.ModelName)
                    End Select
                Next
                ltvDeviceList.Items.Add(item)
            Next
            lblListCount.Text = String.Format(listCountLable, count)
        End Sub

        ''' <summary>
        ''' The network a device's users are read over: its second network's (VLAN2) where the list
        ''' names it NW2, its first (VLAN1) for NW1, else the device without VLAN.
        ''' </summary>
        Private Shared Function networkOf(ByVal info As CDeviceManagementInfo) As CDevice.VLANCase
            Select Case info.TypeOfNetwork
                Case "NW1"
                    Return CDevice.VLANCase.VLAN1
                Case "NW2"
                    Return CDevice.VLANCase.VLAN2
                Case Else
                    Return CDevice.VLANCase.NoVLAN
            End Select
        End Function

        Private Function startLoadFromDevice(ByVal info As CDeviceManagementInfo) As CAbstractMfpAccess
            ' Created outside the Try so an access object is always returned, even when setup or
            ' Execute fails.
            Dim access As New CGetAuthentication(m_LogFolder, networkOf(info))
            Try
                ' Gives resource lookups on this worker thread the same UI language as the page.
                Thread.CurrentThread.CurrentUICulture = culture
                access.HostAddress = info.HostAddress
                access.AdminPassword = info.AdminInfo.Password
                access.RegisteredMfpName = info.RegisterName
                access.OapUserName = info.OpenApiInfo.OpenApiUserName
                access.OapPassword = info.OpenApiInfo.OpenApiPassword
                ' Inverted option: when the settings allow going on with a near-full audit log,
                ' the read is not aborted.
                access.AbortWithAuditLogNearFull = Not m_AppOption.BulkFunctionLogNearFullGoNext
                access.TargetDevice.HostAddress = info.HostAddress
                access.TargetDevice.TypeOfOperation = access.TypeOfOperation
                access.SysOID = info.SysObjectId
                ' Each worker gets m_AppOption.Copy() rather than the instance all workers share.
                access.AppOption = m_AppOption.Copy()
                ' Progress is raised on the worker thread, so the handler only forwards it to the
                ' UI thread.
                AddHandler access.OnProgressEvent, AddressOf MfpAccess_OnProgress
                ' Raised on the worker thread at the start of a read: lock without release, then
                ' access not yet ended with status 0.
                RaiseEvent OnDeviceLockEvent(info, False)
                RaiseEvent OnDeviceAccessEvent(info, False, 0, "", "")
                access.Execute()
            Catch ex As Exception
                ' Any failure is recorded in Result, which updateLoadResult turns into an error
                ' row.
                access.Result = False
            End Try
            Return access
        End Function

        Private Sub endLoadFromDeviceCallback(ByVal ar As IAsyncResult)
            Dim asyncDelegate As MfpAccessAsyncDelegate = CType(ar.AsyncState, MfpAccessAsyncDelegate)
            Dim access As CAbstractMfpAccess = asyncDelegate.EndInvoke(ar)
            ' Control.BeginInvoke moves the result onto the UI thread; because every result is
            ' applied there, m_DeviceList is only ever added to from one thread.
            BeginInvoke(New Action(Of CAbstractMfpAccess)(AddressOf updateLoadResult), access)
        End Sub

        Private Function getManagementInfo(ByVal access As CAbstractMfpAccess) As CDeviceManagementInfo
            For Each info As CDeviceManagementInfo In m_DeviceManagementInfoCollection
                ' Both host and network must match, since NW1 and NW2 of one host are separate
                ' rows; the match relies on TypeOfOperation equalling the VLAN case of networkOf.
                If info.IsSelected1 AndAlso access.HostAddress.Equals(info.HostAddress) AndAlso networkOf(info) = access.TypeOfOperation Then Return info
            Next
            Return Nothing
        End Function

        Private Sub updateLoadResult(ByVal access As CAbstractMfpAccess)
            Dim info As CDeviceManagementInfo = getManagementInfo(access)
            Dim authentication As Device.CAuthentication = access.TargetDevice.DeviceDataB02.Authentication
            Dim mode As CAuthSetting.EAuthModeSimple = authentication.AuthSetting.SimpleAuthenticateMode
            ' Only the two user-authentication modes count; any other simple mode makes a
            ' successful read a not-a-target result.
            Dim isTarget As Boolean = mode = CAuthSetting.EAuthModeSimple.UserAuth OrElse mode = CAuthSetting.EAuthModeSimple.UserAuthAndTrack
            ' E.g. Result True with mode UserAuthAndTrack is loaded; Result True with another mode
            ' goes to the failure branch and the row shows the not-a-device text.
            Dim loaded As Boolean = access.Result AndAlso isTarget
            If loaded Then
                access.TargetDevice.CanEightDigit = access.CanEightDigits
                ' The current data and B01 are each set from DeviceDataB02.Copy() before the
                ' device joins the list the later pages use.
                access.TargetDevice.DeviceData = access.TargetDevice.DeviceDataB02.Copy()
                access.TargetDevice.DeviceDataB01 = access.TargetDevice.DeviceDataB02.Copy()
                m_DeviceList.Add(access.TargetDevice)
                RaiseEvent OnDeviceAccessEvent(info, True, 0, "", "")
                RaiseEvent OnDeviceLockEvent(info, True)
                RaiseEvent OnChangeDeviceManagementInfo(info)
            Else
                ' A non-target device is reported to listeners with status -6 and the
                ' connection-error text too, although its row shows the not-a-device text.
                RaiseEvent OnDeviceAccessEvent(info, True, -6, m_strStatus_ERROR_Connection, "")
                RaiseEvent OnDeviceLockEvent(info, True)
            End If

            For Each item As ListViewItem In ltvDeviceList.Items
                If Not (access.HostAddress & "|" & info.TypeOfNetwork).Equals(item.Tag) Then Continue For
                If loaded Then
                    item.StateImageIndex = IMG_INDEX_SUCCESS
                    ' A read that succeeded with a near-full audit log shows that warning instead
                    ' of the user count.
                    If "NearFull".Equals(access.LogStatusString) Then
                        item.Text = m_strLogNearFullError
                    Else
                        ' Fills the reading text with the number of users read and the device's
                        ' maximum entry count.
                        item.Text = String.Format(m_strStatus_2, CType(authentication.UserCollection, ICollection).Count, authentication.GetUserMaxEntryCount())
                    End If
                Else
                    item.StateImageIndex = IMG_INDEX_ERROR
                    ' Result True here means the read worked but the device does not authenticate
                    ' users itself.
                    If access.Result Then
                        item.Text = m_strStatus_ERROR_NotDevice
                    ElseIf "Full".Equals(access.LogStatusString) OrElse "NearFull".Equals(access.LogStatusString) Then
                        item.Text = m_strLogFullError
                    Else
                        item.Text = m_strStatus_ERROR_Connection
                    End If
                End If
            Next
        End Sub

        Private Sub MfpAccess_OnProgress(ByVal hostAddress As String, ByVal progressValue As Double)
            ' Forwards host and value to the UI thread, as updateLoadResult does.
            BeginInvoke(New Action(Of String, Double)(AddressOf updateLoadProgress), hostAddress, progressValue)
        End Sub

        Private Sub updateLoadProgress(ByVal hostAddress As String, ByVal progressValue As Double)
            For Each item As ListViewItem In ltvDeviceList.Items
                ' Progress carries only the host, so every unfinished row of that host is updated;
                ' finished rows are skipped so a late progress call cannot hide a result.
                If CStr(item.Tag).StartsWith(hostAddress & "|") AndAlso item.StateImageIndex <> IMG_INDEX_SUCCESS AndAlso item.StateImageIndex <> IMG_INDEX_ERROR Then
                    ' Rounds to a whole number and pads to two characters, e.g. 7.6 shows as " 8".
                    item.Text = String.Format(m_strStatus_1, progressValue.ToString("0").PadLeft(2))
                    item.StateImageIndex = IMG_INDEX_PROGRESS
                End If
            Next
        End Sub

        ''' <summary>
        ''' Once every device has its result, the devices read become the maintenance data and Next
        ''' is offered where at least one was read.
        ''' </summary>
        Private Sub ObserverTimer_Tick(ByVal sender As Object, ByVal e As EventArgs)
            For Each item As ListViewItem In ltvDeviceList.Items
                ' Any row still waiting or in progress ends the tick; the timer keeps polling.
                If item.StateImageIndex = IMG_INDEX_START OrElse item.StateImageIndex = IMG_INDEX_PROGRESS Then Return
            Next
            ObserverTimer.Stop()
            Dim main As IWizardMain = CType(Me.ParentForm, IWizardMain)
            ' Built from the management collection and only the devices actually read.
            main.MaintenanceDevice = CMaintenanceDataUtility.GetMaintenanceData(m_DeviceManagementInfoCollection, m_DeviceList)
            main.TitleLabel.Text = m_strLabelShowResult
            ' Next needs at least one device read; e.g. two errors and one success still enable
            ' it.
            myNextButton.Enabled = m_DeviceList.Count > 0
            myBackButton.Enabled = True
            myCancelButton.Enabled = True
        End Sub

    End Class
End Namespace
