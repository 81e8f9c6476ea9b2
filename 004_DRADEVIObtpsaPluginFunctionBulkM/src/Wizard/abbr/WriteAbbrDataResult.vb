' Writes the prepared abbr maintenance data to every device in the wizard's device list at once,
' and shows each device's progress and result in a list view. LoadData takes the shared
' collections and buttons from the parent IWizardMain form and fills the list. It then starts
' startWriteToDevice on a pool thread for each device. The writer's progress events and the
' completion callback return to the UI thread through BeginInvoke to update rows. The rows' state
' images are the only record of progress: a one-second timer polls them and, once none is waiting
' or in progress, rebuilds the parent's maintenance data and re-enables the buttons, while failed
' rows can be retried through the same thread and timer path.
Imports DRADEVIO.bt.psa.v3.DataObjectV30B
Imports DRADEVIO.bt.psa.v2.Library.AppSetting
Imports DRADEVIO.bt.psa.v2.Library.GUI.ListViewLibrary
Imports DRADEVIO.bt.psa.v3.Library.Sdk2Com
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Resource
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.MaintenanceData
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Wizard.common
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace Wizard.abbr
Public Class WriteAbbrDataResult
    Inherits System.Windows.Forms.UserControl
    Implements IWizardPanel


    Private m_DeviceManagementInfoCollection As CDeviceManagementInfoCollection
    Private m_DeviceList As CDeviceList
    Private myNextButton As System.Windows.Forms.Button
    Private myBackButton As System.Windows.Forms.Button
    Private myCancelButton As System.Windows.Forms.Button
    Private myToolTip As ToolTip
    Private m_LogFolder As String
    ''' <summary>
    ''' Format string that is filled with the number of rows built by
    ''' showDeviceManagementInfoCollection.
    ''' </summary>
    Private listCountLable As String = CResourceUtility.getResource("Count_Device")
    ''' <summary>
    ''' Format string that receives the rounded progress percentage, padded to two characters, in
    ''' updateLoadProgress.
    ''' </summary>
    Private m_strStatus_1 As String = CResourceUtility.getResource("Status_Progress_Percentage")
    Private m_MaintenanceDevice As CMaintenanceDevice
    Private m_StatusHash As New Hashtable
    ''' <summary>
    ''' Maps host address to the writer's log file name. Pool-thread callbacks write it under its
    ''' SyncRoot and the log button reads it on the UI thread; a retried host overwrites its entry.
    ''' </summary>
    Private m_LogFileNameList As New Hashtable
    Private m_AppOption As CAppOption
    ''' <summary>
    ''' The state image index doubles as each row's status: completion, overall success and retry
    ''' all read it back from the rows, so these four values must stay distinct.
    ''' </summary>
    Private Const IMG_INDEX_WAIT As Integer = 0
    Private Const IMG_INDEX_PROCESS As Integer = 1
    Private Const IMG_INDEX_SUCCESS As Integer = 2
    Private Const IMG_INDEX_ERROR As Integer = 3
    Private m_DeviceListSetting As CAppGuiSetting
    ''' <summary>
    ''' -1 until a column header is clicked.
    ''' </summary>
    Private m_SortColumn As Integer = -1
    Private m_ListViewControl As CListViewControl
    ''' <summary>
    ''' UI culture captured by LoadData on the UI thread and set on each worker call, so resources
    ''' fetched during the write use the same language.
    ''' </summary>
    Private culture As System.Globalization.CultureInfo
    ''' <summary>
    ''' Hosts of VLANBoth devices whose Execute has returned. Pool threads and the UI thread both
    ''' use it, so every access locks the list itself; the timer clears it once all rows finish.
    ''' </summary>
    Private lstVLANBothSupportHostAddress As New List(Of String)
    ''' <summary>
    ''' Used by IsCitrineS as regular expressions: each dot matches any character and the trailing
    ''' .* accepts any suffix.
    ''' </summary>
    Private mySysOidTblIsCitrineS() As String = {"1.3.6.1.4.1.18334.1.1.1.1.1.31.1.*"}
    Private mySysOidTblIsCitrineSGeneric() As String = {"1.3.6.1.4.1.18334.1.2.1.1.1.31.1.*"}

    ''' <summary>
    ''' Called through BeginInvoke so each device write runs on a thread-pool thread. The delegate
    ''' itself is passed as the async state so the callback can call EndInvoke on it.
    ''' </summary>
    Public Delegate Function MfpAccessAsyncDelegate(ByVal _Device As CDevice) As CAbstractMfpAccess
    ''' <summary>
    ''' This delegate and the next carry progress and result updates onto the UI thread through
    ''' Control.BeginInvoke.
    ''' </summary>
    Public Delegate Sub updateLoadProgressDelegate(ByVal hostAddress As String, ByVal progressValue As Double)
    Public Delegate Sub updateLoadResultDelegate(ByVal device As CAbstractMfpAccess)

    ''' <summary>
    ''' Fonts are applied after InitializeComponent so the controls it creates already exist.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()


        'InitializeComponent() 呼び出しの後で初期化処理を追加します。
        '#Region "リソース対応"   2012.04.12
        Call CUtil.InitFont(Me.Controls)
        '#End Region
    End Sub


    ''' <summary>The page's device list (its first column the row's own text).</summary>
    Private Sub initListView()
        m_ListViewControl = common.CDeviceListView.InitListView(ltvDeviceList, m_DeviceListSetting, "Status")
        ' Removing before adding keeps a single subscription when LoadData runs again, so one
        ' click sorts once.
        RemoveHandler ltvDeviceList.ColumnClick, AddressOf listView_ColumnClick
        AddHandler ltvDeviceList.ColumnClick, AddressOf listView_ColumnClick
    End Sub

    Private Sub listView_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs)

        ' Remembers the clicked column, then leaves the sorting itself to CListViewControl.
        m_SortColumn = e.Column
        '内容をソートする"
        m_ListViewControl.SortColumn(m_SortColumn)

    End Sub

    ''' <summary>
    ''' Rebuilds the list with one row per network the device is written on: VLANNone gives one row
    ''' with "-", VLAN1 an NW1 row, VLAN2 an NW2 row, and VLANBoth both rows, NW1 directly followed
    ''' by NW2. Every row's Tag is the host address, so several rows can share one device. Example:
    ''' devices of VLANNone, VLANBoth and VLAN2 yield 1+2+1 = 4 rows and the label shows 4.
    ''' </summary>
    Private Sub showDeviceManagementInfoCollection()
        'update 2012/06/20 背景変更
        Dim __DeviceManagementInfo As CDeviceManagementInfo
        Dim lstLViewItem As New ArrayList
        Dim CountItem As Integer = 0
        Dim sortedList As CListViewColumnDefineCollection = m_ListViewControl.ListViewColumnDefineCollection.GetDisplayColumnDefineCollection()
        Me.ltvDeviceList.Items.Clear()

        'VLAN 行カウント
        For Each __MfpDevice As CDevice In Me.m_DeviceList
            Dim i As Integer
            ' Each device must have management info with the same host address; otherwise the
            ' lookup returns Nothing and reading ResultStatus throws.
            __DeviceManagementInfo = Me.getManagementInfobyHostAddress(__MfpDevice.HostAddress)

            'VLAN row1
            If __MfpDevice.TypeOfOperation.Equals(CDevice.VLANCase.VLANNone) Then
                Dim __listViewItem As ListViewItem = New ListViewItem
                __listViewItem.Tag = __MfpDevice.HostAddress
                ' ACCESSING sets only the in-progress image and leaves the status text empty.
                Select Case __DeviceManagementInfo.ResultStatus
                    Case CDeviceManagementInfo.EResultStatus.WAITING
                        __listViewItem.Text = CResourceUtility.getResource("Status_Waiting")
                        __listViewItem.StateImageIndex = IMG_INDEX_WAIT
                    Case CDeviceManagementInfo.EResultStatus.ACCESSING
                        __listViewItem.StateImageIndex = IMG_INDEX_PROCESS
                    Case CDeviceManagementInfo.EResultStatus.ERROR
                        __listViewItem.Text = CResourceUtility.getResource("Status_Abnormal_End")
                        __listViewItem.StateImageIndex = IMG_INDEX_ERROR
                    Case CDeviceManagementInfo.EResultStatus.SUCCESS
                        __listViewItem.Text = CResourceUtility.getResource("Status_normal_End")
                        __listViewItem.StateImageIndex = IMG_INDEX_SUCCESS
                End Select
                ' Subitems follow the display column order; a column name not matched below adds
                ' no subitem.
                For i = 0 To sortedList.Count - 1
                    Select Case sortedList(i).ColumnName
                        Case "GroupName"
                            __listViewItem.SubItems.Add(__DeviceManagementInfo.GroupName)
                        Case "RegisterName"
                            __listViewItem.SubItems.Add(__DeviceManagementInfo.RegisterName)
                        Case "TypeOfNetwork"
                            __listViewItem.SubItems.Add("-")
                        Case "SysName"
                            __listViewItem.SubItems.Add(__DeviceManagementInfo.SysName)
                        Case "HostAddress"
                            __listViewItem.SubItems.Add(__DeviceManagementInfo.HostAddress)
                        Case "ModelName"
                            __listViewItem.SubItems.Add(__DeviceManagementInfo.ModelName)
                        Case "DeleteCount"
                            ' The VLANNone row takes its counts from the VLAN1 case.
                            __listViewItem.SubItems.Add(CMaintenanceDataUtility.GetCountDeleteAbbr(m_MaintenanceDevice, __DeviceManagementInfo.HostAddress, CDevice.VLANCase.VLAN1).ToString)
                        Case "UpdateCount"
                            __listViewItem.SubItems.Add(CMaintenanceDataUtility.GetCountUpdateAbbr(m_MaintenanceDevice, __DeviceManagementInfo.HostAddress, CDevice.VLANCase.VLAN1).ToString)
                        Case "AppendCount"
                            __listViewItem.SubItems.Add(CMaintenanceDataUtility.GetCountAppendAbbr(m_MaintenanceDevice, __DeviceManagementInfo.HostAddress, CDevice.VLANCase.VLAN1).ToString)
                    End Select
                Next
                CountItem += 1
                lstLViewItem.Add(__listViewItem)
            End If


            'VLAN row2
            If __MfpDevice.TypeOfOperation.Equals(CDevice.VLANCase.VLAN1) Or __MfpDevice.TypeOfOperation.Equals(CDevice.VLANCase.VLANBoth) Then
                Dim __listViewItem As ListViewItem = New ListViewItem
                __listViewItem.Tag = __MfpDevice.HostAddress
                Select Case __DeviceManagementInfo.ResultStatus
                    Case CDeviceManagementInfo.EResultStatus.WAITING
                        __listViewItem.Text = CResourceUtility.getResource("Status_Waiting")
                        __listViewItem.StateImageIndex = IMG_INDEX_WAIT
                    Case CDeviceManagementInfo.EResultStatus.ACCESSING
                        __listViewItem.StateImageIndex = IMG_INDEX_PROCESS
                    Case CDeviceManagementInfo.EResultStatus.ERROR
                        __listViewItem.Text = CResourceUtility.getResource("Status_Abnormal_End")
                        __listViewItem.StateImageIndex = IMG_INDEX_ERROR
                    Case CDeviceManagementInfo.EResultStatus.SUCCESS
                        __listViewItem.Text = CResourceUtility.getResource("Status_normal_End")
                        __listViewItem.StateImageIndex = IMG_INDEX_SUCCESS
                End Select
                For i = 0 To sortedList.Count - 1
                    Select Case sortedList(i).ColumnName
                        Case "GroupName"
                            __listViewItem.SubItems.Add(__DeviceManagementInfo.GroupName)
                        Case "RegisterName"
                            __listViewItem.SubItems.Add(__DeviceManagementInfo.RegisterName)
                        Case "TypeOfNetwork"
                            __listViewItem.SubItems.Add("NW1")
                        Case "SysName"
                            __listViewItem.SubItems.Add(__DeviceManagementInfo.SysName)
                        Case "HostAddress"
                            __listViewItem.SubItems.Add(__DeviceManagementInfo.HostAddress)
                        Case "ModelName"
                            __listViewItem.SubItems.Add(__DeviceManagementInfo.ModelName)
                        Case "DeleteCount"
                            __listViewItem.SubItems.Add(CMaintenanceDataUtility.GetCountDeleteAbbr(m_MaintenanceDevice, __DeviceManagementInfo.HostAddress, CDevice.VLANCase.VLAN1).ToString)
                        Case "UpdateCount"
                            __listViewItem.SubItems.Add(CMaintenanceDataUtility.GetCountUpdateAbbr(m_MaintenanceDevice, __DeviceManagementInfo.HostAddress, CDevice.VLANCase.VLAN1).ToString)
                        Case "AppendCount"
                            __listViewItem.SubItems.Add(CMaintenanceDataUtility.GetCountAppendAbbr(m_MaintenanceDevice, __DeviceManagementInfo.HostAddress, CDevice.VLANCase.VLAN1).ToString)
                    End Select
                Next
                CountItem += 1
                lstLViewItem.Add(__listViewItem)
            End If

            'VLAN row3
            If __MfpDevice.TypeOfOperation.Equals(CDevice.VLANCase.VLAN2) Or __MfpDevice.TypeOfOperation.Equals(CDevice.VLANCase.VLANBoth) Then
                Dim __listViewItem As ListViewItem = New ListViewItem
                __listViewItem.Tag = __MfpDevice.HostAddress
                Select Case __DeviceManagementInfo.ResultStatus
                    Case CDeviceManagementInfo.EResultStatus.WAITING
                        __listViewItem.Text = CResourceUtility.getResource("Status_Waiting")
                        __listViewItem.StateImageIndex = IMG_INDEX_WAIT
                    Case CDeviceManagementInfo.EResultStatus.ACCESSING
                        __listViewItem.StateImageIndex = IMG_INDEX_PROCESS
                    Case CDeviceManagementInfo.EResultStatus.ERROR
                        __listViewItem.Text = CResourceUtility.getResource("Status_Abnormal_End")
                        __listViewItem.StateImageIndex = IMG_INDEX_ERROR
                    Case CDeviceManagementInfo.EResultStatus.SUCCESS
                        __listViewItem.Text = CResourceUtility.getResource("Status_normal_End")
                        __listViewItem.StateImageIndex = IMG_INDEX_SUCCESS
                End Select
                For i = 0 To sortedList.Count - 1
                    Select Case sortedList(i).ColumnName
                        Case "GroupName"
                            __listViewItem.SubItems.Add(__DeviceManagementInfo.GroupName)
                        Case "RegisterName"
                            __listViewItem.SubItems.Add(__DeviceManagementInfo.RegisterName)
                        Case "TypeOfNetwork"
                            __listViewItem.SubItems.Add("NW2")
                        Case "SysName"
                            __listViewItem.SubItems.Add(__DeviceManagementInfo.SysName)
                        Case "HostAddress"
                            __listViewItem.SubItems.Add(__DeviceManagementInfo.HostAddress)
                        Case "ModelName"
                            __listViewItem.SubItems.Add(__DeviceManagementInfo.ModelName)
                        Case "DeleteCount"
                            __listViewItem.SubItems.Add(CMaintenanceDataUtility.GetCountDeleteAbbr(m_MaintenanceDevice, __DeviceManagementInfo.HostAddress, CDevice.VLANCase.VLAN2).ToString)
                        Case "UpdateCount"
                            __listViewItem.SubItems.Add(CMaintenanceDataUtility.GetCountUpdateAbbr(m_MaintenanceDevice, __DeviceManagementInfo.HostAddress, CDevice.VLANCase.VLAN2).ToString)
                        Case "AppendCount"
                            ' Unlike the other counts, the NW2 append count comes from
                            ' GetCountAppendAbbrVLAN.
                            __listViewItem.SubItems.Add(CMaintenanceDataUtility.GetCountAppendAbbrVLAN(m_MaintenanceDevice, __DeviceManagementInfo.HostAddress, CDevice.VLANCase.VLAN2).ToString)
                    End Select
                Next
                CountItem += 1
                lstLViewItem.Add(__listViewItem)
            End If
            'end VLAN row 3
        Next
        'VLAN 行カウント

        'ListView 行作成
        Dim __rows As ListViewItem() = New ListViewItem(lstLViewItem.Count - 1) {}
        ' The ArrayList is copied into a typed array so every row is added in one AddRange call.
        For i As Integer = 0 To lstLViewItem.Count - 1
            __rows(i) = CType(lstLViewItem(i), ListViewItem)
        Next
        Me.ltvDeviceList.Items.AddRange(__rows)

        'カウント表示
        Me.lblListCount.Text = String.Format(listCountLable, CountItem)
        'カウント表示

    End Sub


    ''' <summary>
    ''' Must run after the page sits on a parent form implementing IWizardMain, since every shared
    ''' object is read from it. The list is filled before the timer starts, so the first tick sees
    ''' waiting rows. An empty list would be reported as finished at once.
    ''' </summary>
    Public Sub LoadData() Implements IWizardPanel.LoadData
        CResourceUtility.SetResource(Me, Me.ToolTip1, Nothing)
        Me.ctmShowLog.Name = "ctmShowLog"
        Me.ctmRetry.Name = "ctmRetry"
        CResourceUtility.SetResourceContext(Me, Me.ctmWriteResult)

        m_DeviceManagementInfoCollection = CType(Me.ParentForm, IWizardMain).DeviceManagementInfoCollection
        m_DeviceList = CType(Me.ParentForm, IWizardMain).DeviceList
        myNextButton = CType(Me.ParentForm, IWizardMain).WizrardNextButton
        myBackButton = CType(Me.ParentForm, IWizardMain).WizrardBackButton
        myCancelButton = CType(Me.ParentForm, IWizardMain).WizrardCancelButton
        Me.chkContinue.Checked = CType(Me.ParentForm, IWizardMain).ContinueFlag
        m_AppOption = CType(Me.ParentForm, IWizardMain).AppOption
        myToolTip = CType(Me.ParentForm, IWizardMain).ControlToolTip
        ' Retry stays disabled until the timer finds a finished run with failures.
        Me.btnReTry_Acs.Enabled = False

        '起動時に、MaintenanceData.logから、 Log Folderを取得する
        m_LogFolder = CType(Me.ParentForm, IWizardMain).LogFolder

        'add 2012/08/17 アドレス帳の一括保守機能でウィザードの画面流れを修正する
        CType(Me.ParentForm, IWizardMain).WizrardBackButton.Enabled = False

        m_MaintenanceDevice = CType(Me.ParentForm, IWizardMain).MaintenanceDevice
        m_DeviceListSetting = CType(Me.ParentForm, IWizardMain).DeviceListSetting

        '初期化   
        initListView()
        showDeviceManagementInfoCollection()

        'disable Next Button at first
        myNextButton.Enabled = False
        ' The Next button is relabeled as the finish button and stays disabled until the timer
        ' sees every row finished.
        myNextButton.Text = CResourceUtility.getResource("Button_Complete")

        'tooltip
        setToolTip(chkContinue.Checked)

        ' 1. ローカルカルチャーを取得
        Dim _culture As New System.Globalization.CultureInfo(System.Globalization.CultureInfo.CurrentUICulture.Name)

        ' 2. 非同期処理先スレッドの設定 
        'get culture form UI thread
        Try
            ' Stored for startWriteToDevice, which sets it on each pool thread it runs on.
            culture = _culture
        Catch ex As Exception
        End Try

        ' Back and Cancel are disabled for the whole page; the timer never re-enables them.
        myBackButton.Enabled = False
        myCancelButton.Enabled = False

        btnLog_Acs.Enabled = False
        chkContinue.Enabled = False

        '定期的に処理状況を更新す
        Me.ObserverTimer.Interval = 1000
        ' Removing first keeps one Tick subscription when the page loads again or a retry starts.
        RemoveHandler Me.ObserverTimer.Tick, AddressOf Me.ObserverTimer_Tick
        AddHandler Me.ObserverTimer.Tick, AddressOf Me.ObserverTimer_Tick
        ' The timer starts before the writes, so a write that finishes early is still picked up on
        ' a later tick.
        Me.ObserverTimer.Start()

        '非同期でMfpアクセス開始
        Dim __writeMulDeviceAccess As MfpAccessAsyncDelegate = AddressOf Me.startWriteToDevice
        ' One asynchronous write per device, all started together; this loop sets no limit on how
        ' many run at once.
        For Each __MfpDevice As CDevice In Me.m_DeviceList
            Dim __AsyncResultDevice As System.IAsyncResult _
             = __writeMulDeviceAccess.BeginInvoke(__MfpDevice, AddressOf Me.endWriteToDeviceCallback, __writeMulDeviceAccess)
        Next

    End Sub

    '書き込みをするための方法
    Private Function startWriteToDevice(ByVal _Device As CDevice) As CAbstractMfpAccess

        ' Runs on a pool thread. It builds the write target from the device and the maintenance
        ' data, copies credentials from the device's management info, runs the writer
        ' synchronously, and returns it for the callback to read Result and LogFileName. It
        ' returns Nothing when the writer could not be created.
        Dim __MfpAccess As CAbstractMfpAccess = Nothing

        Dim __WriteDevice As CDevice = CMaintenanceDataUtility.MakeWriteAbbrDevice(_Device, m_MaintenanceDevice)
        Dim __DeviceManagementInfo As CDeviceManagementInfo = Me.getManagementInfobyHostAddress(__WriteDevice.HostAddress)

        Try
            'set current UI culture to the current thread
            System.Threading.Thread.CurrentThread.CurrentUICulture = culture

            ' The original device's TypeOfOperation is passed, not that of the built write device.
            __MfpAccess = New CWriteMaintenanceAbbr(Me.m_LogFolder, _Device.TypeOfOperation)
            __MfpAccess.HostAddress = __WriteDevice.HostAddress
            __MfpAccess.RegisteredMfpName = __DeviceManagementInfo.RegisterName
            __MfpAccess.AdminPassword = __DeviceManagementInfo.AdminInfo.Password
            __MfpAccess.OapUserName = __DeviceManagementInfo.OpenApiInfo.OpenApiUserName
            __MfpAccess.OapPassword = __DeviceManagementInfo.OpenApiInfo.OpenApiPassword
            'modify 2010/05/25-----
            __MfpAccess.AbortWithAuditLogNearFull = Not Me.m_AppOption.BulkFunctionLogNearFullGoNext
            'modified 2010/05/25-----
            ' 0000346 Add Start
            If String.IsNullOrEmpty(__WriteDevice.SysObjectId) = True Then
                ' Falls back to the management info's object id when the built device has none.
                __WriteDevice.SysObjectId = __DeviceManagementInfo.SysObjectId
            End If
            ' 0000346 Add Fin
            __MfpAccess.TargetDevice = __WriteDevice
            '#02910 add 2010/03/16
            'citrine protocol class don't include pki class.
            'if include it will throw exception.
            '0000524: Citrine認証プロトコル対応不足
            If Me.IsCitrineS(__DeviceManagementInfo.SysObjectId) = False Then
                ' Only devices that are not Citrine S take the parent's IncludePKIDevice setting.
                ' The check uses the management info's object id, not the write device's.
                __MfpAccess.IncludePKIDevice = CType(Me.ParentForm, IWizardMain).IncludePKIDevice
            End If
            '#02910 add 2010/06/06
            AddHandler __MfpAccess.OnProgressEvent, AddressOf Me.MfpAccess_OnProgress

            ' Add AuthIC Start
            RaiseEvent OnDeviceLockEvent(__DeviceManagementInfo, False)
            ' Both events are raised on this pool thread with False before the write.
            ' updateLoadResult raises them again on the UI thread with True, in reverse order, so
            ' handlers run on two different threads.
            RaiseEvent OnDeviceAccessEvent(__DeviceManagementInfo, False, 0, "", "")
            ' Add AuthIC End

            __MfpAccess.Execute()

            ' The host is added only after Execute returns. updateLoadProgress reads this list to
            ' also update the NW2 row that follows the NW1 row.
            If _Device.TypeOfOperation.Equals(CDevice.VLANCase.VLANBoth) Then
                SyncLock Me.lstVLANBothSupportHostAddress
                    Me.lstVLANBothSupportHostAddress.Add(_Device.HostAddress)
                End SyncLock
            End If

        Catch ex As Exception
            ' A writer that exists is returned even after a failure, and its Result decides the
            ' row. Only a failure before construction marks the rows here, through BeginInvoke
            ' onto the UI thread.
            If __MfpAccess Is Nothing Then
                Me.BeginInvoke(New Action(Of String)(AddressOf Me.markWriteError), New Object() {_Device.HostAddress})
            End If
        End Try

        Return __MfpAccess
    End Function

    ''' <summary>
    ''' Shows the error result on every row of the device when no writer could be built.
    ''' </summary>
    Private Sub markWriteError(ByVal hostAddress As String)
        ' Matches every row whose Tag equals the host, so both rows of a VLANBoth device turn to
        ' error.
        For Each __ListViewItem As ListViewItem In Me.ltvDeviceList.Items
            If hostAddress.Equals(Convert.ToString(__ListViewItem.Tag)) Then
                __ListViewItem.Text = CResourceUtility.getResource("Status_Abnormal_End")
                __ListViewItem.StateImageIndex = IMG_INDEX_ERROR
            End If
        Next
    End Sub

    'IAsyncResultを介して、範囲なしロード結果はロードする。
    Private Sub endWriteToDeviceCallback(ByVal ar As IAsyncResult)
        Try
            ' Runs on the pool thread when the write ends; the async state is the same delegate
            ' that started it, which EndInvoke requires.
            Dim __MfpAccessAsyncDelegate As MfpAccessAsyncDelegate = CType(ar.AsyncState, MfpAccessAsyncDelegate)
            ' If startWriteToDevice returned Nothing, reading HostAddress below throws and the
            ' empty Catch ends the callback; markWriteError has already set those rows.
            Dim __MfpAccess As CAbstractMfpAccess = CType(__MfpAccessAsyncDelegate.EndInvoke(ar), CAbstractMfpAccess)

            SyncLock Me.m_LogFileNameList.SyncRoot
                ' Item assignment adds or replaces, so after a retry only the newest log file name
                ' per host remains.
                Me.m_LogFileNameList.Item(__MfpAccess.HostAddress) = __MfpAccess.LogFileName
            End SyncLock

            Dim __updateDelegate As New updateLoadResultDelegate(AddressOf Me.updateLoadResult)
            ' Non-blocking switch to the UI thread; this pool thread doesn't wait for the rows to
            ' update.
            Dim __AsyncResult2 As IAsyncResult = Me.BeginInvoke(__updateDelegate, New Object() {__MfpAccess})

        Catch ex As Exception

        End Try
    End Sub

    'ロード結果はロード範囲を更新する。（UIスレッドで実行）
    Private Sub updateLoadResult(ByVal _AbstractMfpAccess As CAbstractMfpAccess)
        ' Runs on the UI thread. It sets every row of the host to success or error from Result,
        ' reports code 0 or -5 with the status text through the access event, then raises the lock
        ' event with True. A success with DispWarning keeps the success image, so
        ' IsLoadResultAllSuccess still counts it; only the text gains the warning suffix.
        Dim HostAddress As String = _AbstractMfpAccess.HostAddress
        Dim ResultCode As Integer
        Dim ResultString As String = ""
        ' Stays empty and is passed as the resultMessage argument.
        Dim ResultFamily As String = ""
        Dim ResultSuccess As Boolean = _AbstractMfpAccess.Result
        Dim __DeviceManagementInfo As CDeviceManagementInfo
        ' May be Nothing if the host has no management info; it is only handed to the events.
        __DeviceManagementInfo = Me.getManagementInfobyHostAddress(HostAddress)

        'update 2012/06/20 背景変更
        For Each __ListViewItem As ListViewItem In Me.ltvDeviceList.Items
            If HostAddress.Equals(Convert.ToString(__ListViewItem.Tag)) Then
                If ResultSuccess Then
                    If _AbstractMfpAccess.DispWarning Then
                        __ListViewItem.Text = CResourceUtility.getResource("Status_normal_End") + CResourceUtility.getResource("Status_Warning")
                    Else
                        __ListViewItem.Text = CResourceUtility.getResource("Status_normal_End")
                    End If
                    __ListViewItem.StateImageIndex = IMG_INDEX_SUCCESS
                Else
                    __ListViewItem.Text = CResourceUtility.getResource("Status_Abnormal_End")
                    __ListViewItem.StateImageIndex = IMG_INDEX_ERROR
                End If
            End If
        Next

        ' Exceptions from event handlers are swallowed here, so the row updates above always
        ' stand.
        Try
            'modify 2010/02/02 #02627----
            If ResultSuccess Then
                ResultCode = 0
                ResultString = CResourceUtility.getResource("Status_normal_End")
            Else
                ResultCode = -5
                ResultString = CResourceUtility.getResource("Status_Abnormal_End")
            End If

            '#Region "対外IF"  Add 2012/02/26
            ' Add AuthIC Start
            RaiseEvent OnDeviceAccessEvent(__DeviceManagementInfo, True, ResultCode, ResultString, ResultFamily)
            RaiseEvent OnDeviceLockEvent(__DeviceManagementInfo, True)
            ' Add AuthIC End

        Catch ex As Exception
        End Try
    End Sub

    Private Sub MfpAccess_OnProgress(ByVal hostAddress As String _
     , ByVal progressValue As Double)

        ' Raised by the writer on its pool thread; forwards to updateLoadProgress on the UI thread
        ' without waiting.
        Dim __updateLoadProgressDelegate As New updateLoadProgressDelegate(AddressOf Me.updateLoadProgress)
        Dim __IAsyncResult As System.IAsyncResult = Me.BeginInvoke(__updateLoadProgressDelegate, New Object() {hostAddress, progressValue})
    End Sub

    Private Sub updateLoadProgress(ByVal hostAddress As String, ByVal progressValue As Double)
        'update 2012/06/20 背景変更

        For Each __ListViewItem As ListViewItem In Me.ltvDeviceList.Items
            If hostAddress.Equals(Convert.ToString(__ListViewItem.Tag)) Then
                ' Example: progressValue 7.6 formats with "0" as "8" and is padded to " 8" before
                ' filling the status format.
                __ListViewItem.Text = String.Format(Me.m_strStatus_1, progressValue.ToString("0").PadLeft(2))
                __ListViewItem.StateImageIndex = IMG_INDEX_PROCESS

                ' Once the VLANBoth list holds any host, the loop ends at the first row whose Tag
                ' matches. For a listed host it also updates the row right after, which relies on
                ' the NW2 row still sitting directly below the NW1 row. While the list is empty,
                ' every matching row is updated.
                SyncLock lstVLANBothSupportHostAddress
                    If lstVLANBothSupportHostAddress.Count > 0 Then

                        If lstVLANBothSupportHostAddress.Contains(hostAddress) Then
                            Me.ltvDeviceList.Items(__ListViewItem.Index + 1).Text = String.Format(Me.m_strStatus_1, progressValue.ToString("0").PadLeft(2))
                            Me.ltvDeviceList.Items(__ListViewItem.Index + 1).StateImageIndex = IMG_INDEX_PROCESS
                        End If
                        Exit For
                    End If
                End SyncLock
            End If
        Next
    End Sub

    'Timerインベント
    Private Sub ObserverTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Polls every second; nothing happens until no row is waiting or in progress.
        If Me.IsLoadProcessAllEnd Then
            ' Stopping first keeps the finish steps from running twice if Application.DoEvents
            ' below lets another tick through. The parent's MaintenanceDevice is then rebuilt from
            ' the management infos and the device list.
            Me.ObserverTimer.Stop()
            '保守データを更新す
            CType(Me.ParentForm, IWizardMain).MaintenanceDevice _
             = CMaintenanceDataUtility.GetMaintenanceData(Me.m_DeviceManagementInfoCollection, Me.m_DeviceList)
            If Me.IsLoadResultAllSuccess Then
                CType(Me.ParentForm, IWizardMain).TitleLabel.Text = CResourceUtility.getResource("Info_Finish_Write")
            Else
                ' Retry is offered only when some row did not end in success.
                Me.btnReTry_Acs.Enabled = True
                CType(Me.ParentForm, IWizardMain).TitleLabel.Text = CResourceUtility.getResource("Info_Finish_Write_WithAbnormalEnd")
            End If
            Me.myNextButton.Enabled = True
            Me.btnLog_Acs.Enabled = True

            ' Selecting the first row gives the log button and the Enter key a target.
            If ltvDeviceList.Items.Count > 0 Then
                Me.ltvDeviceList.Items(0).Selected = True
            End If
            ' Double-click and Enter open the log only after completion; remove-then-add keeps one
            ' handler across retries.
            RemoveHandler Me.ltvDeviceList.DoubleClick, AddressOf ltvDeviceList_DoubleClick
            AddHandler Me.ltvDeviceList.DoubleClick, AddressOf ltvDeviceList_DoubleClick
            RemoveHandler Me.ltvDeviceList.KeyUp, AddressOf ltvDeviceList_KeyUp
            AddHandler Me.ltvDeviceList.KeyUp, AddressOf ltvDeviceList_KeyUp

            'update 2012/06/26 問題対応№5
            Me.lstVLANBothSupportHostAddress.Clear()

            Me.chkContinue.Enabled = True
            Me.ltvDeviceList.Focus()
            Application.DoEvents()
        End If

    End Sub

    ''' <summary>
    ''' True once no row shows the waiting or in-progress image; an empty list counts as finished.
    ''' </summary>
    Private Function IsLoadProcessAllEnd() As Boolean
        For Each __ListViewItem As ListViewItem In Me.ltvDeviceList.Items
            If __ListViewItem.StateImageIndex = IMG_INDEX_PROCESS OrElse __ListViewItem.StateImageIndex = IMG_INDEX_WAIT Then
                Return False
            End If
        Next

        Return True
    End Function

    ''' <summary>
    ''' Linear search by exact, case-sensitive host address; the first match wins, and Nothing is
    ''' returned when none matches.
    ''' </summary>
    Private Function getManagementInfobyHostAddress(ByVal hostAddress As String) As CDeviceManagementInfo
        For Each __DeviceManagementInfo As CDeviceManagementInfo In Me.m_DeviceManagementInfoCollection
            If hostAddress.Equals(__DeviceManagementInfo.HostAddress) Then
                Return __DeviceManagementInfo
            End If
        Next
        Return Nothing
    End Function

    Private Sub btnLog_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLog_Acs.Click

        Dim selectListItem As ListViewItem
        Dim hostAddress As String
        Dim FileName As String
        Dim logFile As String

        ' Only the first selected row is used. A host with no log entry gives an empty file name,
        ' so the path names the folder, File.Exists is False and nothing opens.
        If Me.ltvDeviceList.SelectedItems.Count = 0 Then
            Return
        End If

        selectListItem = Me.ltvDeviceList.SelectedItems(0)

        hostAddress = Convert.ToString(selectListItem.Tag)
        FileName = Convert.ToString(Me.m_LogFileNameList.Item(hostAddress))

        logFile = Me.m_LogFolder & "\" & FileName

        If System.IO.File.Exists(logFile) Then
            ' Process.Start opens the file with the program associated with its type.
            System.Diagnostics.Process.Start(logFile)
        End If

    End Sub

    Private Sub ltvDeviceList_DoubleClick(ByVal sender As Object, ByVal e As EventArgs)

        ' PerformClick does nothing while the button is disabled, so the button's state also gates
        ' the double-click and Enter paths.
        Me.btnLog_Acs.PerformClick()

    End Sub

    Private Sub ltvDeviceList_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs)

        If e.KeyCode = Keys.Enter Then
            Me.btnLog_Acs.PerformClick()
        End If

    End Sub

    ''' <summary>
    ''' True only when every row shows the success image, warnings included; an empty list also
    ''' returns True.
    ''' </summary>
    Private Function IsLoadResultAllSuccess() As Boolean
        For Each __ListViewItem As ListViewItem In Me.ltvDeviceList.Items
            If Not __ListViewItem.StateImageIndex = IMG_INDEX_SUCCESS Then
                Return False
            End If
        Next
        Return True
    End Function

    Public Event OnChangeDeviceManagementInfo(ByVal __DeviceManagementInfo As CDeviceManagementInfo) _
     Implements IWizardPanel.OnChangeDeviceManagementInfo

    ''' <summary>
    ''' The menu items mirror the buttons' Enabled state each time the menu opens.
    ''' </summary>
    Private Sub ctmWriteResult_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctmWriteResult.Popup
        Me.ctmShowLog.Enabled = Me.btnLog_Acs.Enabled
        Me.ctmRetry.Enabled = Me.btnReTry_Acs.Enabled
    End Sub

    Private Sub ctmShowLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmShowLog.Click
        Me.btnLog_Acs.PerformClick()
    End Sub

    Private Sub chkContinue_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkContinue.CheckedChanged
        ' 0000346 Add Start
        CType(Me.ParentForm, IWizardMain).ContinueFlag = Me.chkContinue.Checked

        setToolTip(chkContinue.Checked)

        ' 0000346 Add Fin
    End Sub

    ' Add AuthIC Start
    Public Event OnDeviceAccessEvent(ByVal deviceManagementInfo As CDeviceManagementInfo, _
                                    ByVal accessed As Boolean, _
                                    ByVal resultCode As Integer, _
                                    ByVal resultString As String, _
                                    ByVal resultMessage As String) _
         Implements IWizardPanel.OnDeviceAccessEvent

    ''' <summary>
    ''' Raised with unlock False before a write and True once its result has been shown.
    ''' </summary>
    Public Event OnDeviceLockEvent(ByVal deviceManagementInfo As CDeviceManagementInfo, _
                                    ByVal unlock As Boolean) _
         Implements IWizardPanel.OnDeviceLockEvent
    ' Add AuthIC End

    Private Sub setToolTip(ByVal IsContinue As Boolean)

        ' Picks the Next button tooltip text according to the continue check box.
        If IsContinue Then
            Me.myToolTip.SetToolTip(Me.myNextButton, CResourceUtility.getResource("Info_Continue_BulkMaintenance"))
        Else
            Me.myToolTip.SetToolTip(Me.myNextButton, CResourceUtility.getResource("Info_Finish_BulkMaintenance"))
        End If

    End Sub

    Private Sub btnReTry_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReTry_Acs.Click
        ' A selected row is only required to start; every row showing the error image is retried,
        ' not just the selected one.
        If Me.ltvDeviceList.SelectedItems.Count = 0 Then
            Return
        End If
        Me.myBackButton.Enabled = False
        Me.myCancelButton.Enabled = False
        Me.btnLog_Acs.Enabled = False
        Me.chkContinue.Enabled = False
        Me.myNextButton.Enabled = False

        '定期的に処理状況を更新す
        Me.ObserverTimer.Interval = 1000
        RemoveHandler Me.ObserverTimer.Tick, AddressOf Me.ObserverTimer_Tick
        AddHandler Me.ObserverTimer.Tick, AddressOf Me.ObserverTimer_Tick
        ' The timer restarts so the same completion steps run again when the retried rows finish.
        Me.ObserverTimer.Start()

        '非同期でMfpアクセス開始
        Dim __writeMulDeviceAccess As MfpAccessAsyncDelegate = AddressOf Me.startWriteToDevice
        Dim __AsyncResultDevice As System.IAsyncResult
        Me.btnReTry_Acs.Enabled = False
        Dim bolFind As Boolean = False
        For index As Integer = 0 To Me.ltvDeviceList.Items.Count - 1
            ' Example: a VLANBoth device with both rows in error. The NW1 row resets both rows to
            ' waiting, so the NW2 row fails this check and the device is started once, not twice.
            If Me.ltvDeviceList.Items(index).StateImageIndex <> IMG_INDEX_ERROR Then
                Continue For
            End If
            Dim strHostAddress As String = Convert.ToString(Me.ltvDeviceList.Items(index).Tag)
            For Each __ListViewItem As ListViewItem In Me.ltvDeviceList.Items
                If strHostAddress.Equals(Convert.ToString(__ListViewItem.Tag)) Then
                    __ListViewItem.Text = CResourceUtility.getResource("Status_Waiting")
                    __ListViewItem.StateImageIndex = IMG_INDEX_WAIT
                End If
            Next
            ' Starts every device entry with that host; the same callback path records the new log
            ' name and result.
            For Each __MfpDevice As CDevice In Me.m_DeviceList
                If __MfpDevice.HostAddress.Equals(strHostAddress) Then
                    __AsyncResultDevice = __writeMulDeviceAccess.BeginInvoke(__MfpDevice, AddressOf Me.endWriteToDeviceCallback, __writeMulDeviceAccess)
                End If
            Next
        Next
    End Sub

    Private Sub ctmRetry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmRetry.Click
        Me.btnReTry_Acs.PerformClick()
 
    End Sub

    ''' <summary>
    ''' True when the object id matches any pattern from either table, anchored at both ends. A
    ''' Nothing id makes Regex.IsMatch throw, and the empty Catch turns that into False.
    ''' </summary>
    Public Function IsCitrineS(ByVal strOid As String) As Boolean
        Dim bReturn As Boolean = False
        Try
            For iCounterOfIsCitrineS As Integer = 0 To mySysOidTblIsCitrineS.Length - 1
                If System.Text.RegularExpressions.Regex.IsMatch(strOid, "^" & mySysOidTblIsCitrineS(iCounterOfIsCitrineS) & "$") Then
                    bReturn = True
                End If
                If bReturn = True Then
                    Exit For
                End If
            Next
            If bReturn = False Then
                For iCounterOfIsCitrineSGeneric As Integer = 0 To mySysOidTblIsCitrineSGeneric.Length - 1
                    If System.Text.RegularExpressions.Regex.IsMatch(strOid, "^" & mySysOidTblIsCitrineSGeneric(iCounterOfIsCitrineSGeneric) & "$") Then
                        bReturn = True
                    End If
                    If bReturn = True Then
                        Exit For
                    End If
                Next
            End If

        Catch ex As Exception
        End Try
        Return bReturn
    End Function

End Class


End Namespace
