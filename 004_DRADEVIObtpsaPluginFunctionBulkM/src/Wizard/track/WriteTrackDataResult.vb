' Writes maintenance track data to every listed device at once and shows each device's progress
' and outcome in a list, one row per device. LoadData takes the shared state from the parent
' wizard form, fills the list, starts a one-second timer and starts one asynchronous write per
' device. Each write runs startWriteToDevice on a thread-pool thread. Its progress events and its
' finish, through endWriteToDeviceCallback, are posted back to the UI thread with BeginInvoke. A
' row's state image is the only record of that device's state: the timer polls those images, and
' once no row is waiting or in progress it stores the rebuilt maintenance data on the parent form
' and enables completion, log viewing and, after any failure, retry.
Imports DRADEVIO.bt.psa.v2.Library
Imports DRADEVIO.bt.psa.v3.Library
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v2.Library.SessionInfo
Imports DRADEVIO.bt.psa.v2.Library.AppSetting
Imports DRADEVIO.bt.psa.v3.DataObjectV30B
Imports DRADEVIO.bt.psa.v3.Library.Sdk2Com
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Resource
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Wizard.common
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.MaintenanceData
Imports System.IO
Imports System.Diagnostics
Imports DRADEVIO.bt.psa.v2.PluginFunction.BulkMaintenance.MaintenanceData.MaintenanceDataUtility
Imports DRADEVIO.bt.psa.v2.PluginFunction.BulkMaintenance.MaintenanceData
Imports System.Globalization
Imports System.Threading
Imports DRADEVIO.bt.psa.v2.Library.GUI
Imports DRADEVIO.bt.psa.v2.Library.GUI.ListViewLibrary
Namespace Wizard.track
Public Class WriteTrackDataResult
    Inherits UserControl
    Implements IWizardPanel
#Region "定数定義 Constants Declaration"
    ''' <summary>
    ''' These indexes set each row's state image and also act as the device's state:
    ''' IsLoadProcessAllEnd and IsLoadResultAllSuccess read them back to decide whether writing has
    ''' ended and whether it succeeded.
    ''' </summary>
    Private Const IMG_INDEX_WAIT As Integer = 0
    Private Const IMG_INDEX_PROCESS As Integer = 1
    Private Const IMG_INDEX_SUCCESS As Integer = 2
    Private Const IMG_INDEX_ERROR As Integer = 3
#End Region

#Region "メンバー変数 Member Variables"
    ''' <summary>
    ''' Taken from the parent form in LoadData and searched by host address in
    ''' getManagementInfobyHostAddress for credentials, names and result status.
    ''' </summary>
    Private m_DeviceManagementInfoCollection As CDeviceManagementInfoCollection
    ''' <summary>
    ''' Each device here gets one list row and one asynchronous write in LoadData; retry searches it
    ''' again by host address.
    ''' </summary>
    Private m_DeviceList As CDeviceList

    'Next Button
    Private myNextButton As Button

    ''' <summary>
    ''' The wizard buttons belong to the parent form; this page disables them while writing, and the
    ''' timer or the retry handler turns them back on or off.
    ''' </summary>
    Private myBackButton As Button
    Private myCancelButton As Button
    Private myToolTip As ToolTip

    ''' <summary>
    ''' Passed to every CWriteMaintenanceTrack and joined with a device's recorded log file name
    ''' when the log is opened.
    ''' </summary>
    Private m_LogFolder As String

    'SendStatus-result
    Private listCountLable As String = CResourceUtility.getResource("Count_Device")
    ''' <summary>
    ''' Format string whose placeholder receives the progress percentage as padded by
    ''' updateLoadProgress.
    ''' </summary>
    Private m_strStatus_1 As String = CResourceUtility.getResource("Status_Progress_Percentage")

    ''' <summary>
    ''' Supplies the per-device delete, update and append counts and the input to
    ''' MakeWriteTrackDevice; the parent's copy is replaced once every write has ended.
    ''' </summary>
    Private m_MaintenanceDevice As CMaintenanceDevice

    '2008.04.16 --BEGIN--
    Private m_StatusHash As New Hashtable

    '2008.04.16 --END--
    Private m_LogFileNameList As New Hashtable

    ''' <summary>
    ''' Each device access receives its own Copy of these options, and the audit-log-near-full abort
    ''' flag is derived from them.
    ''' </summary>
    Private m_AppOption As CAppOption

    ''' <summary>
    ''' Column settings passed to InitListView when the list columns are built.
    ''' </summary>
    Private m_DeviceListSetting As CAppGuiSetting

    'add start 20081030
    Private m_PasswordOnly As Boolean = False
    'add end

    Private m_SortColumn As Integer = -1

    ''' <summary>
    ''' Built by InitListView; supplies the displayed column definitions used to fill subitems and
    ''' does the sorting on column clicks.
    ''' </summary>
    Private m_ListViewControl As CListViewControl
#End Region


    Public Sub New()
        MyBase.New()

        ' この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()
        ' Runs after InitializeComponent because it applies the font to the controls the designer
        ' has just created.
        CUtil.InitFont(Me.Controls)
    End Sub

    ''' <summary>The page's device list (its first column the row's own text, then the tracks deleted, changed and added on each device).</summary>
    Private Sub initListView()
        m_ListViewControl = common.CDeviceListView.InitListView(ltvDeviceList, m_DeviceListSetting, "Status", "DeleteCount", "UpdateCount", "AppendCount")
        ' The handler is removed before it is added so that another call to initListView leaves
        ' exactly one subscription.
        RemoveHandler ltvDeviceList.ColumnClick, AddressOf listView_ColumnClick
        AddHandler ltvDeviceList.ColumnClick, AddressOf listView_ColumnClick
    End Sub

    ''' <summary>
    ''' The clicked column index is kept in m_SortColumn and handed to the list control wrapper to
    ''' sort by.
    ''' </summary>
    Private Sub listView_ColumnClick(ByVal sender As Object, ByVal e As ColumnClickEventArgs)
        m_SortColumn = e.Column
        m_ListViewControl.SortColumn(m_SortColumn)
    End Sub
    ''' <summary>
    ''' Rebuilds every row from m_DeviceList in order; the first column shows the status from the
    ''' device's ResultStatus, and an executing device gets the progress image with empty text until
    ''' progress arrives.
    ''' </summary>
    Private Sub showDeviceManagementInfoCollection()

        Dim oDeviceManagementInfo As CDeviceManagementInfo
        Dim oColumnDefineCollection As CListViewColumnDefineCollection
        Dim oItem As ListViewItem
        Dim oArrayList As New ArrayList
        Dim count As Integer = 0
        oColumnDefineCollection = m_ListViewControl.ListViewColumnDefineCollection.GetDisplayColumnDefineCollection()
        ltvDeviceList.Items.Clear()
        For Each oDevice As CDevice In m_DeviceList
            oDeviceManagementInfo = getManagementInfobyHostAddress(oDevice.HostAddress)
            oItem = New ListViewItem()

            ' The host address in Tag is the key that progress, result, error, retry and log
            ' lookups use to find this row.
            oItem.Tag = oDevice.HostAddress
            Select Case oDeviceManagementInfo.ResultStatus
                Case CDeviceManagementInfo.EResultStatus.RESULT_STATUS_NOTEXECUTE
                    oItem.Text = CResourceUtility.getResource("Status_Waiting")
                    oItem.StateImageIndex = IMG_INDEX_WAIT
                Case CDeviceManagementInfo.EResultStatus.RESULT_STATUS_EXECUTING
                    oItem.StateImageIndex = IMG_INDEX_PROCESS
                Case CDeviceManagementInfo.EResultStatus.RESULT_STATUS_ERROR
                    oItem.Text = CResourceUtility.getResource("Status_Abnormal_End")
                    oItem.StateImageIndex = IMG_INDEX_ERROR
                Case CDeviceManagementInfo.EResultStatus.RESULT_STATUS_NORMAL
                    oItem.Text = CResourceUtility.getResource("Status_normal_End")  '2009.10.13 MODIFY 
                    oItem.StateImageIndex = IMG_INDEX_SUCCESS
            End Select

            ' Subitems are appended in display-column order so each one lands under its column; a
            ' column name not handled here adds no subitem.
            For i As Integer = 0 To oColumnDefineCollection.Count - 1
                Dim columnName As String = oColumnDefineCollection(i).ColumnName
                If columnName = "GroupName" Then
                    oItem.SubItems.Add(oDeviceManagementInfo.GroupName)
                ElseIf columnName = "RegisterName" Then
                    oItem.SubItems.Add(oDeviceManagementInfo.RegisterName)
                ElseIf columnName = "SysName" Then
                    oItem.SubItems.Add(oDeviceManagementInfo.SysName)
                ElseIf columnName = "HostAddress" Then
                    oItem.SubItems.Add(oDeviceManagementInfo.HostAddress)
                ElseIf columnName = "ModelName" Then
                    oItem.SubItems.Add(oDeviceManagementInfo.ModelName)
                ElseIf columnName = "DeleteCount" Then
                    oItem.SubItems.Add(CMaintenanceDataUtility.GetCountDeleteTrack(m_MaintenanceDevice, oDeviceManagementInfo.HostAddress).ToString())
                ElseIf columnName = "UpdateCount" Then
                    oItem.SubItems.Add(CMaintenanceDataUtility.GetCountUpdateTrack(m_MaintenanceDevice, oDeviceManagementInfo.HostAddress).ToString())
                ElseIf columnName = "AppendCount" Then
                    oItem.SubItems.Add(CMaintenanceDataUtility.GetCountAppendTrack(m_MaintenanceDevice, oDeviceManagementInfo.HostAddress).ToString())
                End If
            Next
            count += 1
            oArrayList.Add(oItem)
        Next

        ' Example: three devices give an array with bounds 0 to 2; no devices give bounds 0 to -1,
        ' an empty array, so AddRange adds nothing.
        Dim arrayItems(oArrayList.Count - 1) As ListViewItem
        For i As Integer = 0 To oArrayList.Count - 1
            arrayItems(i) = CType(oArrayList(i), ListViewItem)
        Next
        ltvDeviceList.Items.AddRange(arrayItems)

        ' The device count shown always equals the number of rows just added.
        lblListCount.Text = String.Format(listCountLable, count)
    End Sub
    Public Sub LoadData() Implements IWizardPanel.LoadData
        'resource
        CResourceUtility.SetResource(Me, ToolTip1, Nothing)

        ctmShowLog.Name = "ctmShowLog"
        ctmRetry.Name = "ctmRetry"

        CResourceUtility.SetResourceContext(Me, ctmWriteResult)

        ' All shared state comes from the parent form, so this page must be hosted in a form
        ' implementing IWizardMain or these casts throw InvalidCastException.
        Me.m_DeviceManagementInfoCollection = CType(Me.ParentForm, IWizardMain).DeviceManagementInfoCollection
        Me.m_DeviceList = CType(Me.ParentForm, IWizardMain).DeviceList
        Me.myNextButton = CType(Me.ParentForm, IWizardMain).WizrardNextButton
        Me.myBackButton = CType(Me.ParentForm, IWizardMain).WizrardBackButton
        Me.myCancelButton = CType(Me.ParentForm, IWizardMain).WizrardCancelButton

        chkContinue.Checked = CType(Me.ParentForm, IWizardMain).ContinueFlag
        'add start 20081030
        Me.m_AppOption = CType(Me.ParentForm, IWizardMain).AppOption
        Me.myToolTip = CType(Me.ParentForm, IWizardMain).ControlToolTip
        ' Retry stays disabled until the timer finds that every device has ended with at least one
        ' failure.
        btnReTry_Acs.Enabled = False
        Me.m_PasswordOnly = CType(Me.ParentForm, IWizardMain).TrackTypeIsPasswordOnly
        'add end

        Me.m_DeviceListSetting = CType(Me.ParentForm, IWizardMain).DeviceListSetting
        Me.m_LogFolder = CType(Me.ParentForm, IWizardMain).LogFolder
        CType(Me.ParentForm, IWizardMain).WizrardBackButton.Enabled = False

        Me.m_MaintenanceDevice = CType(Me.ParentForm, IWizardMain).MaintenanceDevice


        ' The list control must be built before rows are shown, because
        ' showDeviceManagementInfoCollection reads its display columns.
        Me.initListView()
        showDeviceManagementInfoCollection()

        Dim tmpCultureInfo As New CultureInfo(CultureInfo.CurrentUICulture.Name)
        '#4884 OSのカルチャー情報が設定されていない対策
        Try
            ' The culture captured here on the UI thread is later assigned to each worker thread
            ' in startWriteToDevice.
            Me.culture = tmpCultureInfo
        Catch ex As Exception
        End Try

        ' Every navigation control stays disabled until the timer sees all rows finished.
        Me.myNextButton.Enabled = False
        '2009.08.08 ADD START
        Me.myNextButton.Text = CResourceUtility.getResource("Button_Complete")
        Me.setToolTip(Me.chkContinue.Checked) '2009.08.26 MODIFY
        Me.chkContinue.Enabled = False
        '2009.08.08 ADD END
        Me.myBackButton.Enabled = False
        Me.myCancelButton.Enabled = False
        Me.btnLog_Acs.Enabled = False

        'timer
        Me.ObserverTimer.Interval = 1000
        AddHandler Me.ObserverTimer.Tick, AddressOf Me.ObserverTimer_Tick
        ' The timer is started before the writes begin so that no completion can happen before
        ' polling is in place.
        Me.ObserverTimer.Start()

        ' BeginInvoke on the delegate runs each device's write concurrently on the thread pool;
        ' the delegate itself is passed as the async state so the callback can call EndInvoke on
        ' it. Nothing waits here, and completion is detected only by the timer.
        Dim _start As MfpAccessAsyncDelegate = AddressOf startWriteToDevice
        For Each _theDevice As CDevice In Me.m_DeviceList
            Dim _IAsyncResult As IAsyncResult = _
                _start.BeginInvoke(_theDevice, New AsyncCallback(AddressOf endWriteToDeviceCallback), _start)
        Next
    End Sub

    ''' <summary>
    ''' Signature of startWriteToDevice, used for its asynchronous BeginInvoke and EndInvoke calls.
    ''' </summary>
    Public Delegate Function MfpAccessAsyncDelegate(ByVal _Device As CDevice) As CAbstractMfpAccess

    ''' <summary>
    ''' Set on the UI thread in LoadData and read by every worker thread to set its UI culture.
    ''' </summary>
    Private culture As CultureInfo


    ''' <summary>
    ''' Runs on a thread-pool thread: builds a CWriteMaintenanceTrack for one device, raises the
    ''' lock and access-start events, then executes the write synchronously. Failure before the
    ''' access object exists marks the row as an error; otherwise the object is returned and its
    ''' Result decides the row in updateLoadResult.
    ''' </summary>
    Private Function startWriteToDevice(ByVal _Device As CDevice) As CAbstractMfpAccess
        Dim _AbstractMfpAccess As CAbstractMfpAccess = Nothing

        Try
            'SysObjectId'
            Dim _TargetDevice As CDevice = CMaintenanceDataUtility.MakeWriteTrackDevice(_Device, Me.m_MaintenanceDevice)

            Dim oManagementInfo As CDeviceManagementInfo = getManagementInfobyHostAddress(_TargetDevice.HostAddress)
            ' Each pool thread gets the UI culture so resource text produced during the write
            ' matches the user interface.
            Thread.CurrentThread.CurrentUICulture = Me.culture
            _AbstractMfpAccess = New CWriteMaintenanceTrack(Me.m_LogFolder)
            _AbstractMfpAccess.HostAddress = _TargetDevice.HostAddress
            _AbstractMfpAccess.AdminPassword = oManagementInfo.AdminInfo.Password
            _AbstractMfpAccess.RegisteredMfpName = oManagementInfo.RegisterName
            _AbstractMfpAccess.OapUserName = oManagementInfo.OpenApiInfo.OpenApiUserName
            _AbstractMfpAccess.OapPassword = oManagementInfo.OpenApiInfo.OpenApiPassword
            ' The write aborts on a nearly full audit log unless the option to go on anyway is
            ' set.
            _AbstractMfpAccess.AbortWithAuditLogNearFull = Not m_AppOption.BulkFunctionLogNearFullGoNext
            _AbstractMfpAccess.AppOption = Me.m_AppOption.Copy()
            _AbstractMfpAccess.OapPassword = oManagementInfo.OpenApiInfo.OpenApiPassword
            ' An empty SysObjectId on the target device is filled from the management info.
            If String.IsNullOrEmpty(_TargetDevice.SysObjectId) Then
                _TargetDevice.SysObjectId = oManagementInfo.SysObjectId
            End If
            _AbstractMfpAccess.TargetDevice = _TargetDevice
            ' Progress raised on this worker thread is forwarded to MfpAccess_OnProgress, which
            ' posts it to the UI thread.
            AddHandler _AbstractMfpAccess.OnProgressEvent, AddressOf Me.MfpAccess_OnProgress
            ' Lock (False) and access-start events are raised from this worker thread before
            ' Execute; updateLoadResult raises the matching end events in the reverse order.
            RaiseEvent OnDeviceLockEvent(oManagementInfo, False)
            RaiseEvent OnDeviceAccessEvent(oManagementInfo, False, 0, "", "")
            ' Execute blocks this pool thread until the write finishes; the completion callback
            ' runs after this method returns.
            _AbstractMfpAccess.Execute()
        Catch ex As Exception
            If _AbstractMfpAccess Is Nothing Then
                ' Only when construction failed is the row marked as an error here, posted to the
                ' UI thread, so the timer can still see the device as ended.
                Me.BeginInvoke(New Action(Of String)(AddressOf Me.updateLoadError), New Object() {_Device.HostAddress})
            End If
        End Try
        Return _AbstractMfpAccess
    End Function

    ''' <summary>
    ''' Runs on the UI thread and marks every row whose Tag equals the host address as ended
    ''' abnormally.
    ''' </summary>
    Private Sub updateLoadError(ByVal hostAddress As String)
        For Each oItem As ListViewItem In ltvDeviceList.Items
            If hostAddress.Equals(Convert.ToString(oItem.Tag)) Then
                oItem.Text = CResourceUtility.getResource("Status_Abnormal_End")
                oItem.StateImageIndex = IMG_INDEX_ERROR
            End If
        Next
    End Sub

    ''' <summary>
    ''' Runs on a pool thread after startWriteToDevice returns. A Nothing result makes the
    ''' HostAddress read throw, and the Catch swallows it; that row was already marked by
    ''' updateLoadError.
    ''' </summary>
    Private Sub endWriteToDeviceCallback(ByVal ar As IAsyncResult)
        Try
            Dim _start As MfpAccessAsyncDelegate = CType(ar.AsyncState, MfpAccessAsyncDelegate)
            Dim _Device As CAbstractMfpAccess = _start.EndInvoke(ar)
            ' Callbacks for several devices can run at once on different threads, so writes to the
            ' log-name table are serialized on its SyncRoot.
            SyncLock Me.m_LogFileNameList.SyncRoot
                Me.m_LogFileNameList(_Device.HostAddress) = _Device.LogFileName
            End SyncLock
            Dim _update As New updateLoadResultDelegate(AddressOf Me.updateLoadResult)
            ' The result is posted to the UI thread because list rows may only be changed there.
            Dim _Ar1 As IAsyncResult = Me.BeginInvoke(_update, New Object() {_Device})
        Catch ex As Exception
        End Try
    End Sub

    Public Delegate Sub updateLoadResultDelegate(ByVal device As CAbstractMfpAccess)
    ''' <summary>
    ''' Runs on the UI thread: sets the device's row from Result, then raises the access-end event
    ''' with code 0 or -7 and releases the device lock.
    ''' </summary>
    Private Sub updateLoadResult(ByVal _AbstractMfpAccess As CAbstractMfpAccess)

        Dim hostAddress As String = _AbstractMfpAccess.HostAddress
        Dim result As Boolean = _AbstractMfpAccess.Result

        Dim oManagementInfo As CDeviceManagementInfo = getManagementInfobyHostAddress(hostAddress)

        Dim oItem As ListViewItem
        For Each oItem In ltvDeviceList.Items
            If hostAddress.Equals(Convert.ToString(oItem.Tag)) Then
                If result Then 'Write Success
                    ' A successful write that reports a warning gets the warning text appended to
                    ' the normal-end text, but keeps the success image.
                    If _AbstractMfpAccess.DispWarning Then
                        oItem.Text = CResourceUtility.getResource("Status_normal_End") + CResourceUtility.getResource("Status_Warning") '2009.10.13 MODIFY
                    Else
                        'SendStatus-result
                        oItem.Text = CResourceUtility.getResource("Status_normal_End") '2009.10.13 MODIFY
                    End If
                    oItem.StateImageIndex = IMG_INDEX_SUCCESS
                Else 'Write Fail
                    oItem.Text = CResourceUtility.getResource("Status_Abnormal_End") '2009.10.13 MODIFY
                    oItem.StateImageIndex = IMG_INDEX_ERROR
                End If
            End If
        Next
        Try
            Dim nResult As Integer = 0
            Dim errorDetail As String = ""
            Dim exceptionMessage As String = ""
            If result Then

                nResult = 0

                errorDetail = CResourceUtility.getResource("Status_normal_End") '2009.10.13 MODIFY
            Else
                ' -7 is the result code reported for a failed write; success reports 0.
                nResult = -7

                errorDetail = CResourceUtility.getResource("Status_Abnormal_End") '2009.10.13 MODIFY
            End If
            ' Access end is reported before the lock release, the reverse of the order used when
            ' the write started.
            RaiseEvent OnDeviceAccessEvent(oManagementInfo, True, nResult, errorDetail, exceptionMessage)
            RaiseEvent OnDeviceLockEvent(oManagementInfo, True)

        Catch ex As Exception
        End Try

    End Sub
    Public Delegate Sub updateLoadProgressDelegate(ByVal hostAddress As String, ByVal progressValue As Double)
    ''' <summary>
    ''' Called on a worker thread; BeginInvoke posts the update without blocking the write.
    ''' </summary>
    Private Sub MfpAccess_OnProgress(ByVal hostAddress As String, ByVal progressValue As Double)
        Dim _update As New updateLoadProgressDelegate(AddressOf Me.updateLoadProgress)
        Dim _Ar1 As IAsyncResult = Me.BeginInvoke(_update, New Object() {hostAddress, progressValue})
    End Sub

    Private Sub updateLoadProgress(ByVal hostAddress As String, ByVal progressValue As Double)

        'SendStatus-result
        Dim oItem As ListViewItem
        For Each oItem In ltvDeviceList.Items
            If hostAddress.Equals(Convert.ToString(oItem.Tag)) Then
                ' Example: 7.4 formats as "7" and pads to " 7"; 45.6 gives "46"; 100 stays "100".
                oItem.Text = String.Format(m_strStatus_1, progressValue.ToString("0").PadLeft(2))
                oItem.StateImageIndex = IMG_INDEX_PROCESS
                ' Only the first row with this host address is updated.
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Polls once a second; when no row is waiting or in progress, it stops itself, publishes the
    ''' rebuilt maintenance data and enables completion and log viewing.
    ''' </summary>
    Private Sub ObserverTimer_Tick(ByVal sender As Object, ByVal e As EventArgs)
        If Me.IsLoadProcessAllEnd() Then
            Me.ObserverTimer.Stop()

            ' Maintenance data is rebuilt from the management info, the device list and the
            ' password-only flag, and stored on the parent form for later pages.
            CType(Me.ParentForm, IWizardMain).MaintenanceDevice = _
                CMaintenanceDataUtility.GetMaintenanceData(Me.m_DeviceManagementInfoCollection, Me.m_DeviceList, Me.m_PasswordOnly)

            If Me.IsLoadResultAllSuccess() Then
                CType(Me.ParentForm, IWizardMain).TitleLabel.Text _
                    = CResourceUtility.getResource("Info_Finish_Write")
            Else
                ' Retry is enabled only when at least one row lacks the success image.
                Me.btnReTry_Acs.Enabled = True

                CType(Me.ParentForm, IWizardMain).TitleLabel.Text _
                     = CResourceUtility.getResource("Info_Finish_Write_WithAbnormalEnd")
            End If
            Me.myNextButton.Enabled = True
            Me.btnLog_Acs.Enabled = True

            ' The first row is selected so that the log and retry actions have a row to act on.
            If Me.ltvDeviceList.Items.Count > 0 Then
                Me.ltvDeviceList.Items(0).Selected = True
            End If

            ' Remove before Add keeps a single subscription to each handler after repeated retry
            ' cycles.
            RemoveHandler Me.ltvDeviceList.DoubleClick, AddressOf Me.ltvDeviceList_DoubleClick
            AddHandler Me.ltvDeviceList.DoubleClick, AddressOf Me.ltvDeviceList_DoubleClick
            RemoveHandler Me.ltvDeviceList.KeyUp, AddressOf Me.ltvDeviceList_KeyUp
            AddHandler Me.ltvDeviceList.KeyUp, AddressOf Me.ltvDeviceList_KeyUp

            Me.chkContinue.Enabled = True
            Me.ltvDeviceList.Focus()
            ' DoEvents lets pending UI messages, such as the focus change, be handled at once.
            Application.DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' A row with the waiting or progress image means writing is still going on; an empty list
    ''' counts as ended.
    ''' </summary>
    Private Function IsLoadProcessAllEnd() As Boolean
        Dim oItem As ListViewItem
        For Each oItem In ltvDeviceList.Items
            If oItem.StateImageIndex = IMG_INDEX_PROCESS Then
                Return False
            End If
            If oItem.StateImageIndex = IMG_INDEX_WAIT Then
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Linear search returning the first entry whose host address matches exactly (case-sensitive),
    ''' or Nothing when none does.
    ''' </summary>
    Private Function getManagementInfobyHostAddress(ByVal hostAddress As String) As CDeviceManagementInfo
        For Each oManagementInfo As CDeviceManagementInfo In Me.m_DeviceManagementInfoCollection
            If hostAddress.Equals(oManagementInfo.HostAddress) Then
                Return oManagementInfo
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Opens the log of the first selected row with its associated application; a device with no
    ''' recorded log name yields a path ending in the separator, which File.Exists rejects, so
    ''' nothing opens.
    ''' </summary>
    Private Sub btnLog_Acs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLog_Acs.Click
        If Me.ltvDeviceList.SelectedItems.Count = 0 Then
            Return
        End If

        Dim oItem As ListViewItem = ltvDeviceList.SelectedItems(0)

        Dim hostAddress As String = Convert.ToString(oItem.Tag)
        Dim logfilename As String = Convert.ToString(Me.m_LogFileNameList(hostAddress))
        Dim logfilepath As String = Me.m_LogFolder & "\" & logfilename
        If File.Exists(logfilepath) Then
            Process.Start(logfilepath)
        End If
    End Sub

    '2009.09.22 ADD START
    Private Sub ltvDeviceList_DoubleClick(ByVal sender As Object, ByVal e As EventArgs)
        ' Double click and Enter reuse the log button; PerformClick raises Click only when the
        ' button can be selected, so nothing happens while it is disabled.
        btnLog_Acs.PerformClick()
    End Sub

    Private Sub ltvDeviceList_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            btnLog_Acs.PerformClick()
        End If
    End Sub
    '2009.09.22 ADD END

    Private Function IsLoadResultAllSuccess() As Boolean
        ' Only the success image counts, so an error, waiting or progress row gives False; an
        ' empty list gives True.
        Dim oItem As ListViewItem
        For Each oItem In Me.ltvDeviceList.Items
            If Not oItem.StateImageIndex = IMG_INDEX_SUCCESS Then
                Return False
            End If
        Next
        Return True
    End Function
    Public Event OnChangeDeviceManagementInfo As IWizardPanel.OnChangeDeviceManagementInfoEventHandler Implements IWizardPanel.OnChangeDeviceManagementInfo

    ''' <summary>
    ''' The context menu items copy the enabled state of the matching buttons each time the menu
    ''' opens.
    ''' </summary>
    Private Sub ctmWriteResult_Popup(ByVal sender As Object, ByVal e As EventArgs) Handles ctmWriteResult.Popup
        Me.ctmShowLog.Enabled = Me.btnLog_Acs.Enabled
        Me.ctmRetry.Enabled = Me.btnReTry_Acs.Enabled
    End Sub

    Private Sub ctmShowLog_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ctmShowLog.Click
        btnLog_Acs.PerformClick()
    End Sub

    ''' <summary>
    ''' Also fires when LoadData sets Checked, so the parent's flag and the tooltip stay in step
    ''' with the box.
    ''' </summary>
    Private Sub chkContinue_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkContinue.CheckedChanged
        '2009.07.21 ADD START
        CType(Me.ParentForm, IWizardMain).ContinueFlag = chkContinue.Checked
        '2009.07.21 ADD END

        Me.setToolTip(Me.chkContinue.Checked)
    End Sub

    ''' <summary>
    ''' Raised with the management info, an end flag, a result code and two texts: from a worker
    ''' thread at the start of a write, from the UI thread at its end.
    ''' </summary>
    Public Event OnDeviceAccessEvent As IWizardPanel.OnDeviceAccessEventEventHandler Implements IWizardPanel.OnDeviceAccessEvent
    Public Event OnDeviceLockEvent As IWizardPanel.OnDeviceLockEventEventHandler Implements IWizardPanel.OnDeviceLockEvent

    ''' <summary>
    ''' The Next button's tooltip tells whether the bulk maintenance continues or finishes,
    ''' following the continue flag.
    ''' </summary>
    Private Sub setToolTip(ByVal IsContinue As Boolean)
        If IsContinue Then
            Me.myToolTip.SetToolTip(Me.myNextButton, CResourceUtility.getResource("Info_Continue_BulkMaintenance"))
        Else
            Me.myToolTip.SetToolTip(Me.myNextButton, CResourceUtility.getResource("Info_Finish_BulkMaintenance"))
        End If
    End Sub
    ''' <summary>
    ''' A selected row is required, yet every row in error is retried. Example: rows A success, B
    ''' error, C error; B and C go back to waiting and are written again, while A is left as it is.
    ''' </summary>
    Private Sub btnReTry_Acs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnReTry_Acs.Click
        If Me.ltvDeviceList.SelectedItems.Count = 0 Then
            Return
        End If
        '2009.08.08 START
        Me.myBackButton.Enabled = False
        Me.myCancelButton.Enabled = False
        Me.btnLog_Acs.Enabled = False
        Me.chkContinue.Enabled = False '2009.08.26 ADD
        Me.myNextButton.Enabled = False
        '2009.08.08 END
        'timer
        Me.ObserverTimer.Interval = 1000
        RemoveHandler Me.ObserverTimer.Tick, AddressOf Me.ObserverTimer_Tick
        AddHandler Me.ObserverTimer.Tick, AddressOf Me.ObserverTimer_Tick
        Me.ObserverTimer.Start()


        Dim _start As New MfpAccessAsyncDelegate(AddressOf startWriteToDevice)
        Dim _IAsyncResult As IAsyncResult

        ' Disabled before the writes restart; the timer enables it again if failures remain.
        Me.btnReTry_Acs.Enabled = False
        Dim isSelected As Boolean = False

        For nIndex As Integer = 0 To ltvDeviceList.Items.Count - 1
            If ltvDeviceList.Items(nIndex).StateImageIndex = IMG_INDEX_ERROR Then
                Dim oHostAddress As String = Convert.ToString(ltvDeviceList.Items(nIndex).Tag)
                ltvDeviceList.Items(nIndex).Text = CResourceUtility.getResource("Status_Waiting")
                ltvDeviceList.Items(nIndex).StateImageIndex = IMG_INDEX_WAIT
                ' Every device with a matching host address starts its own write, so two devices
                ' with one address would both be rewritten.
                For Each _theDevice As CDevice In Me.m_DeviceList
                    If _theDevice.HostAddress.Equals(oHostAddress) Then
                        _IAsyncResult = _
                                _start.BeginInvoke(_theDevice, New AsyncCallback(AddressOf endWriteToDeviceCallback), _start)
                    End If

                Next
            End If

        Next

    End Sub

    ''' <summary>
    ''' The context menu item reuses the retry button, including its need for a selected row.
    ''' </summary>
    Private Sub ctmRetry_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ctmRetry.Click
        btnReTry_Acs.PerformClick()
    End Sub

End Class
End Namespace
