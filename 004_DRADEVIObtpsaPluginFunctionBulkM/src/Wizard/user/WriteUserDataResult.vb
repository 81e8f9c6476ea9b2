' Writes the prepared user maintenance data to every device in the wizard's device list at once
' and shows each device's progress and result in a list view. LoadData reads the shared state from
' the parent wizard form, builds one row per device tagged with its host address, starts a
' one-second timer and launches startWriteToDevice on the thread pool once per device. Worker
' threads send progress, failures and results back to the UI thread through BeginInvoke, and each
' handler finds its row by the tag. The timer and the retry button read a row's status from its
' state image index, so the write runs until no row shows waiting or in progress. The completion
' callback stores each device's log file name in a synchronized table, which the log button reads.
Imports System.IO
Imports System.Globalization
Imports System.Threading
Imports DRADEVIO.bt.psa.v3.DataObjectV30B
Imports DRADEVIO.bt.psa.v2.Library.GUI
Imports DRADEVIO.bt.psa.v2.Library.GUI.ListViewLibrary
Imports DRADEVIO.bt.psa.v2.Library.AppSetting
Imports DRADEVIO.bt.psa.v3.Library
Imports DRADEVIO.bt.psa.v3.Library.Sdk2Com
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Resource
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.MaintenanceData
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Wizard.common


Namespace Wizard.user
Public Class WriteUserDataResult
    Inherits System.Windows.Forms.UserControl
    Implements IWizardPanel


#Region " Win Form Designer generated code "

    ''' <summary>
    ''' Controls exist only after InitializeComponent, so the font setup over Me.Controls has to
    ''' come after it.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'フォーム デザイナをサポートするために必要です。
        InitializeComponent()

        '起動時のコードをここに記述します。
        CUtil.InitFont(Me.Controls)

    End Sub

#End Region

    '追加情報
    'デバイス管理情報を保持
    Private m_DeviceManagementInfoCollection As CDeviceManagementInfoCollection
    '実行対象デバイス
    Private m_DeviceList As CDeviceList
    '制御ボタン管理
    Private myNextButton As Button
    Private myBackButton As Button
    Private myCancelButton As Button
    Private myToolTip As ToolTip
    'ログフォルダ
    Private m_LogFolder As String


    ''' <summary>
    ''' Format string filled by String.Format with the row count in
    ''' showDeviceManagementInfoCollection.
    ''' </summary>
    Private listCountLable As String = CResourceUtility.getResource("Count_Device")
    ''' <summary>
    ''' Progress format string, filled in updateLoadProgress with the percentage rounded to a whole
    ''' number and left-padded to two characters.
    ''' </summary>
    Private m_strStatus_1 As String = CResourceUtility.getResource("Status_Progress_Percentage")


    'メンテナンスデータ
    Private m_MaintenanceDevice As CMaintenanceDevice


    'ステータス管理
    Private m_StatusHash As New Hashtable
    ''' <summary>
    ''' Synchronized because completion callbacks on thread pool threads write to it while the UI
    ''' thread reads it in the log button handler. It is keyed by host address, so a retry
    ''' overwrites the earlier log name for that device.
    ''' </summary>
    Private m_LogFileNameList As Hashtable = Hashtable.Synchronized(New Hashtable)

    'グルーピングオプション
    Private m_AppOption As CAppOption


    '------------------------------------------------------
    ' ListView選択時にイメージリストから表示するステータスの添え字
    '------------------------------------------------------
    Private Const IMG_INDEX_WAIT As Integer = 0
    ''' <summary>
    ''' The state image index doubles as the row's status: the timer, the retry and the all-success
    ''' check compare against these four values.
    ''' </summary>
    Private Const IMG_INDEX_PROCESS As Integer = 1
    Private Const IMG_INDEX_SUCCESS As Integer = 2
    Private Const IMG_INDEX_ERROR As Integer = 3


    Private m_DeviceListSetting As CAppGuiSetting
    ''' <summary>
    ''' -1 means no column has been clicked yet.
    ''' </summary>
    Private m_SortColumn As Integer = -1
    Private m_ListViewControl As CListViewControl
    Private culture As CultureInfo

    ''' <summary>The page's device list (its first column the row's own text, then the users deleted, changed and added on each device).</summary>
    Private Sub initListView()
        ' Reads m_DeviceListSetting, so it must run after LoadData has taken that setting from the
        ' parent form.
        m_ListViewControl = common.CDeviceListView.InitListView(ltvDeviceList, m_DeviceListSetting, "Status", "DeleteCount", "UpdateCount", "AppendCount")
        ' Removing before adding keeps the click handler attached only once if LoadData runs
        ' again.
        RemoveHandler ltvDeviceList.ColumnClick, AddressOf listView_ColumnClick
        AddHandler ltvDeviceList.ColumnClick, AddressOf listView_ColumnClick
    End Sub

    Private Sub listView_ColumnClick(ByVal sender As Object, ByVal e As ColumnClickEventArgs)
        Me.m_SortColumn = e.Column
        Me.m_ListViewControl.SortColumn(Me.m_SortColumn)
    End Sub

    ''' <summary>
    ''' Rows follow m_DeviceList order. Each row's tag is the host address that the progress,
    ''' result, log and retry code use to find it, and its subitems follow the order of the
    ''' displayed column definitions.
    ''' </summary>
    Private Sub showDeviceManagementInfoCollection()
        Dim arrayListViewItem As New ArrayList
        Dim iCount As Integer = 0
        Dim lstcolu As CListViewColumnDefineCollection = m_ListViewControl.ListViewColumnDefineCollection.GetDisplayColumnDefineCollection

        'デバイスリストをクリア
        Me.ltvDeviceList.Items.Clear()

        Dim i As Integer
        For Each dev As CDevice In m_DeviceList
            Dim devMng As CDeviceManagementInfo = Me.getManagementInfobyHostAddress(dev.HostAddress)
            Dim lvitem As New ListViewItem()

            lvitem.Tag = dev.HostAddress
            ' A RUNNING device gets the in-progress image but no text; its text is set by the
            ' first progress update.
            Select Case devMng.ResultStatus
                Case CDeviceManagementInfo.EResultStatus.READY
                    lvitem.Text = CResourceUtility.getResource("Status_Waiting")
                    lvitem.StateImageIndex = IMG_INDEX_WAIT
                Case CDeviceManagementInfo.EResultStatus.RUNNING
                    lvitem.StateImageIndex = IMG_INDEX_PROCESS
                Case CDeviceManagementInfo.EResultStatus.ERROR
                    lvitem.Text = CResourceUtility.getResource("Status_Abnormal_End")
                    lvitem.StateImageIndex = IMG_INDEX_ERROR
                Case CDeviceManagementInfo.EResultStatus.NORMALEND
                    lvitem.Text = CResourceUtility.getResource("Status_normal_End")
                    lvitem.StateImageIndex = IMG_INDEX_SUCCESS
            End Select

            For i = 0 To lstcolu.Count - 1
                Dim szcolumnName As String = lstcolu(i).ColumnName
                Select Case szcolumnName
                    Case "GroupName"
                        lvitem.SubItems.Add(devMng.GroupName)
                    Case "RegisterName"
                        lvitem.SubItems.Add(devMng.RegisterName)
                    Case "TypeOfNetwork"
                        ' NONUSE shows "-", VLAN1 shows "NW1", and any other value shows "NW2".
                        If (dev.TypeOfOperation.Equals(CDevice.VLANCase.NONUSE)) Then
                            lvitem.SubItems.Add("-")
                        ElseIf (dev.TypeOfOperation.Equals(CDevice.VLANCase.VLAN1)) Then
                            lvitem.SubItems.Add("NW1")
                        Else
                            lvitem.SubItems.Add("NW2")
                        End If
                    Case "SysName"
                        lvitem.SubItems.Add(devMng.SysName)
                    Case "HostAddress"
                        lvitem.SubItems.Add(devMng.HostAddress)
                    Case "ModelName"
                        lvitem.SubItems.Add(devMng.ModelName)
                    Case "DeleteCount"
                        ' The three count columns give how many users the maintenance data
                        ' deletes, updates or adds for this host address.
                        lvitem.SubItems.Add(CMaintenanceDataUtility.GetCountDeleteUser(m_MaintenanceDevice, devMng.HostAddress).ToString)
                    Case "UpdateCount"
                        lvitem.SubItems.Add(CMaintenanceDataUtility.GetCountUpdateUser(m_MaintenanceDevice, devMng.HostAddress).ToString)
                    Case "AppendCount"
                        lvitem.SubItems.Add(CMaintenanceDataUtility.GetCountAppendUser(m_MaintenanceDevice, devMng.HostAddress).ToString)
                End Select
            Next
            iCount += 1
            arrayListViewItem.Add(lvitem)
        Next
        ' Copies the rows into a typed array so they are added in one AddRange call. With no
        ' devices the bound is -1, which gives an empty array.
        Dim newListViewItems As ListViewItem() = New ListViewItem(arrayListViewItem.Count - 1) {}
        For i = 0 To arrayListViewItem.Count - 1
            newListViewItems(i) = CType(arrayListViewItem(i), ListViewItem)
        Next

        Me.ltvDeviceList.Items.AddRange(newListViewItems)

        ' iCount ends equal to the number of devices, so with three devices the format string gets
        ' 3.
        Me.lblListCount.Text = String.Format(listCountLable, iCount)

    End Sub

    ''' <summary>
    ''' Order matters: parent state must be read before the list is built, the rows must exist
    ''' before any worker starts because every handler looks rows up by tag, and the timer starts
    ''' before the workers.
    ''' </summary>
    Public Sub LoadData() Implements IWizardPanel.LoadData

        '各フレームワークで用意されている用語集などを使用し、リソースから文字列を取得し設定する
        CResourceUtility.SetResource(Me, Me.ToolTip1, Nothing)
        Me.ctmShowLog.Name = "ctmShowLog"
        Me.ctmRetry.Name = "ctmRetry"
        CResourceUtility.SetResourceContext(Me, Me.ctmWriteResult)

        '遷移先を設定
        m_DeviceManagementInfoCollection = CType(ParentForm, IWizardMain).DeviceManagementInfoCollection
        m_DeviceList = CType(ParentForm, IWizardMain).DeviceList
        myNextButton = CType(ParentForm, IWizardMain).WizrardNextButton
        myBackButton = CType(ParentForm, IWizardMain).WizrardBackButton
        myCancelButton = CType(ParentForm, IWizardMain).WizrardCancelButton
        m_AppOption = CType(ParentForm, IWizardMain).AppOption
        chkContinue.Checked = CType(ParentForm, IWizardMain).ContinueFlag
        myToolTip = CType(ParentForm, IWizardMain).ControlToolTip
        m_DeviceListSetting = CType(ParentForm, IWizardMain).DeviceListSetting
        m_LogFolder = CType(ParentForm, IWizardMain).LogFolder


        '[戻る]ボタンを無効にする
        CType(ParentForm, IWizardMain).WizrardBackButton.Enabled = False

        'メンテナンスデータを取得
        m_MaintenanceDevice = CType(ParentForm, IWizardMain).MaintenanceDevice

        '------------------------------------------------------
        ' デバイスリストの[処理結果]列にステータス表示用のアイコンを設定
        '------------------------------------------------------
        Me.initListView()

        '------------------------------------------------------
        ' デバイスリストを表示
        '------------------------------------------------------
        showDeviceManagementInfoCollection()

        '[次へ]ボタンを無効にし、表示文字列を設定
        myNextButton.Enabled = False
        myNextButton.Text = CResourceUtility.getResource("Button_Complete")

        setToolTip(chkContinue.Checked)

        'カルチャの保存
        Dim culture As New CultureInfo(CultureInfo.CurrentUICulture.Name)
        Try
            Me.culture = culture
        Catch ex As Exception
        End Try

        '------------------------------------------------------
        ' デバイス数分処理を開始
        '------------------------------------------------------
        Me.myBackButton.Enabled = False
        Me.myCancelButton.Enabled = False
        Me.btnLog_Acs.Enabled = False
        Me.chkContinue.Enabled = False
        Me.btnReTry_Acs.Enabled = False


        '------------------------------------------------------
        ' デバイスの書き込み処理開始の後にTimerを開始します。
        '------------------------------------------------------
        ObserverTimer.Interval = 1000
        AddHandler ObserverTimer.Tick, AddressOf ObserverTimer_Tick
        ObserverTimer.Start()
        Dim writeToDeviceDelegate As MfpAccessAsyncDelegate = AddressOf startWriteToDevice

        ' One asynchronous call per device. The delegate itself is passed as the state so the
        ' callback can call EndInvoke on it.
        For Each dev As CDevice In m_DeviceList
            Dim asyncResult As IAsyncResult
            asyncResult = CType(writeToDeviceDelegate.BeginInvoke(dev, AddressOf endWriteToDeviceCallback, writeToDeviceDelegate), IAsyncResult)
        Next
    End Sub

    Public Delegate Function MfpAccessAsyncDelegate(ByVal _Device As CDevice) As CAbstractMfpAccess

    ''' <summary>
    ''' Runs on a thread pool thread. It builds the device to write from the maintenance data,
    ''' configures a CWriteMaintenanceUser from the matching management info and runs it. It returns
    ''' the access object, or Nothing if creating it failed.
    ''' </summary>
    Private Function startWriteToDevice(ByVal _Device As CDevice) As CAbstractMfpAccess
        Dim dev As CAbstractMfpAccess = Nothing

        Try
            Dim device As CDevice = CMaintenanceDataUtility.MakeWriteUserDevice(_Device, m_MaintenanceDevice)
            Dim cDeviceMng As CDeviceManagementInfo = Me.getManagementInfobyHostAddress(device.HostAddress)

            'カルチャの設定
            Thread.CurrentThread.CurrentUICulture = culture

            dev = New CWriteMaintenanceUser(m_LogFolder)

            dev.HostAddress = device.HostAddress
            dev.AdminPassword = cDeviceMng.AdminInfo.Password

            dev.RegisteredMfpName = cDeviceMng.RegisterName
            dev.OapUserName = cDeviceMng.OpenApiInfo.OpenApiUserName
            ' The write is aborted when the audit log is near full unless the option to go on
            ' anyway is set.
            dev.AbortWithAuditLogNearFull = Not m_AppOption.BulkFunctionLogNearFullGoNext
            dev.OapPassword = cDeviceMng.OpenApiInfo.OpenApiPassword

            ' If the device built from the maintenance data has no SysObjectId, the one in the
            ' management info is used.
            If String.IsNullOrEmpty(device.SysObjectId) Then
                device.SysObjectId = cDeviceMng.SysObjectId
            End If
            dev.TargetDevice = device
            ' Each worker gets its own result of Copy() instead of the shared option object.
            dev.AppOption = Me.m_AppOption.Copy()
            ' Progress events are raised on this worker thread. MfpAccess_OnProgress forwards them
            ' to the UI thread.
            AddHandler dev.OnProgressEvent, AddressOf MfpAccess_OnProgress

            ' Raised on the worker thread with False at the start. updateLoadResult raises both
            ' events again with True when the device finishes.
            RaiseEvent OnDeviceLockEvent(cDeviceMng, False)                ' set device control status
            RaiseEvent OnDeviceAccessEvent(cDeviceMng, False, 0, "", "")   ' disable close state

            dev.Execute()
        Catch ex As Exception
            If dev Is Nothing Then
                ' The row can only be changed on the UI thread, so the update is queued with
                ' BeginInvoke. The caller's device is used because the built device may not exist
                ' yet.
                BeginInvoke(New Action(Of String)(AddressOf updateLoadError), New Object() {_Device.HostAddress})
            End If
        End Try

        Return dev
    End Function

    ''' <summary>
    ''' Runs on the UI thread. Every row whose tag matches is marked as ended with an error, which
    ''' the timer counts as ended.
    ''' </summary>
    Private Sub updateLoadError(ByVal hostAddress As String)
        For Each lvitem As ListViewItem In ltvDeviceList.Items
            If hostAddress.Equals(Convert.ToString(lvitem.Tag)) Then
                lvitem.Text = CResourceUtility.getResource("Status_Abnormal_End")
                lvitem.StateImageIndex = IMG_INDEX_ERROR
            End If
        Next
    End Sub

    ''' <summary>
    ''' Runs on a thread pool thread when startWriteToDevice returns. If it returned Nothing,
    ''' dev.HostAddress throws and the catch ends the callback; in that case the row was already
    ''' marked as an error by updateLoadError.
    ''' </summary>
    Private Sub endWriteToDeviceCallback(ByVal ar As System.IAsyncResult)
        Try
            Dim mfpAccessDlg As MfpAccessAsyncDelegate = CType(ar.AsyncState, MfpAccessAsyncDelegate)
            Dim dev As CAbstractMfpAccess = mfpAccessDlg.EndInvoke(ar)

            ' Recorded before the UI update is queued, so the log name is stored by the time the
            ' row shows it has ended.
            m_LogFileNameList(dev.HostAddress) = dev.LogFileName

            '書き込み結果UI
            Dim updateDelegate As New updateLoadResultDelegate(AddressOf updateLoadResult)
            Dim resAr As IAsyncResult = BeginInvoke(updateDelegate, New Object() {dev})

        Catch ex As Exception
        End Try
    End Sub

    Public Delegate Sub updateLoadResultDelegate(ByVal device As CAbstractMfpAccess)
    ''' <summary>
    ''' Runs on the UI thread. It sets the row's final text and image from Result, adding the
    ''' warning text when DispWarning is set, then raises the access event and then the unlock
    ''' event.
    ''' </summary>
    Private Sub updateLoadResult(ByVal _AbstractMfpAccess As CAbstractMfpAccess)
        Dim hostAddress As String = _AbstractMfpAccess.HostAddress
        Dim res As Boolean = _AbstractMfpAccess.Result
        Dim mng As CDeviceManagementInfo = getManagementInfobyHostAddress(hostAddress)

        For Each lvitem As ListViewItem In ltvDeviceList.Items
            If hostAddress.Equals(Convert.ToString(lvitem.Tag)) Then
                If (res) Then
                    If _AbstractMfpAccess.DispWarning Then
                        lvitem.Text = CResourceUtility.getResource("Status_normal_End") & CResourceUtility.getResource("Status_Warning")
                    Else
                        lvitem.Text = CResourceUtility.getResource("Status_normal_End")
                    End If
                    lvitem.StateImageIndex = IMG_INDEX_SUCCESS
                Else
                    lvitem.Text = CResourceUtility.getResource("Status_Abnormal_End")
                    lvitem.StateImageIndex = IMG_INDEX_ERROR
                End If
            End If
        Next

        Try
            Dim resi As Integer = 0
            Dim reason As String = ""
            Dim accessResult As String = ""
            If (res) Then
                resi = 0
                accessResult = CResourceUtility.getResource("Status_normal_End")
            Else
                ' A failed write is reported with code -9 and a successful one with 0. The reason
                ' is always empty.
                resi = -9
                accessResult = CResourceUtility.getResource("Status_Abnormal_End")
            End If

            RaiseEvent OnDeviceAccessEvent(mng, True, resi, accessResult, reason)
            RaiseEvent OnDeviceLockEvent(mng, True)

        Catch ex As Exception
        End Try
    End Sub

    Public Delegate Sub updateLoadProgressDelegate(ByVal hostAddress As String, ByVal progressValue As Double)
    ''' <summary>
    ''' Called on the worker thread and only queues updateLoadProgress onto the UI thread.
    ''' </summary>
    Private Sub MfpAccess_OnProgress(ByVal hostAddress As String, ByVal progressValue As Double)
        '各デバイスの現在の処理状況
        Dim updateDelegate As New updateLoadProgressDelegate(AddressOf updateLoadProgress)
        Dim resAr As IAsyncResult = BeginInvoke(updateDelegate, New Object() {hostAddress, progressValue})
    End Sub

    Private Sub updateLoadProgress(ByVal hostAddress As String, ByVal progressValue As Double)
        For Each lvitem As ListViewItem In ltvDeviceList.Items
            If hostAddress.Equals(Convert.ToString(lvitem.Tag)) Then
                ' For example, 7.4 gives " 7" and 7.6 gives " 8", while 100 stays "100".
                lvitem.Text = String.Format(m_strStatus_1, progressValue.ToString("0").PadLeft(2))
                lvitem.StateImageIndex = IMG_INDEX_PROCESS
                ' Only the first matching row is updated, unlike the result handlers, which update
                ' every matching row.
                Exit For
            End If
        Next
    End Sub


    ''' <summary>
    ''' Polls once a second. When no row is waiting or in progress, it stops the timer, rebuilds the
    ''' maintenance data from the management info and device list for the parent form, and
    ''' re-enables the controls. Retry is enabled only if some row did not succeed.
    ''' </summary>
    Private Sub ObserverTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If (IsLoadProcessAllEnd()) Then
            ObserverTimer.Stop()

            'Maintenanceデータの設定
            CType(ParentForm, IWizardMain).MaintenanceDevice = CMaintenanceDataUtility.GetMaintenanceData(m_DeviceManagementInfoCollection, m_DeviceList)
            If (IsLoadResultAllSuccess()) Then
                CType(ParentForm, IWizardMain).TitleLabel.Text = CResourceUtility.getResource("Info_Finish_Write")
            Else
                Me.btnReTry_Acs.Enabled = True
                CType(ParentForm, IWizardMain).TitleLabel.Text = CResourceUtility.getResource("Info_Finish_Write_WithAbnormalEnd")
            End If
            ' 処理が終わったので次へ進める。
            myNextButton.Enabled = True
            Me.btnLog_Acs.Enabled = True
            If (ltvDeviceList.Items.Count > 0) Then
                ' Selecting the first row gives the log button and the Enter or double-click
                ' shortcuts a target right away.
                ltvDeviceList.Items(0).Selected = True
            End If

            ' Remove-then-add keeps these handlers attached only once, even though this block runs
            ' again after every retry.
            RemoveHandler ltvDeviceList.DoubleClick, AddressOf ltvDeviceList_DoubleClick
            AddHandler ltvDeviceList.DoubleClick, AddressOf ltvDeviceList_DoubleClick

            RemoveHandler ltvDeviceList.KeyUp, AddressOf ltvDeviceList_KeyUp
            AddHandler ltvDeviceList.KeyUp, AddressOf ltvDeviceList_KeyUp

            Me.chkContinue.Enabled = True
            Me.ltvDeviceList.Focus()
            Application.DoEvents()

        End If
    End Sub

    ''' <summary>
    ''' A row counts as ended once its image is success or error. A list with no rows counts as
    ''' ended at once.
    ''' </summary>
    Private Function IsLoadProcessAllEnd() As Boolean
        For Each lvitem As ListViewItem In ltvDeviceList.Items
            If (lvitem.StateImageIndex = IMG_INDEX_PROCESS) Then
                Return False
            End If

            If (lvitem.StateImageIndex = IMG_INDEX_WAIT) Then
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Returns the first entry whose host address matches, or Nothing if none matches.
    ''' </summary>
    Private Function getManagementInfobyHostAddress(ByVal hostAddress As String) As CDeviceManagementInfo
        For Each MDev As CDeviceManagementInfo In m_DeviceManagementInfoCollection
            If hostAddress.Equals(MDev.HostAddress) Then
                Return MDev
            End If
        Next
        Return Nothing
    End Function

    Private Sub btnLog_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLog_Acs.Click
        If (Me.ltvDeviceList.SelectedItems.Count = 0) Then
            Return
        End If

        Dim hostAddress As String = Convert.ToString(Me.ltvDeviceList.SelectedItems(0).Tag)
        ' A host with no recorded log gives an empty name, so the path is the folder itself;
        ' File.Exists is false for a folder, so nothing opens.
        Dim logFileName As String = Convert.ToString(Me.m_LogFileNameList(hostAddress))

        Dim pwork As String = m_LogFolder + "\" + logFileName
        If (File.Exists(pwork)) Then
            ' Opens the log file with the application the shell associates with it.
            System.Diagnostics.Process.Start(pwork)
        End If
    End Sub

    Private Sub ltvDeviceList_DoubleClick(ByVal sender As Object, ByVal e As EventArgs)
        Me.btnLog_Acs.PerformClick()
    End Sub

    Private Sub ltvDeviceList_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If (e.KeyCode = Keys.Return) Then
            Me.btnLog_Acs.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Any row not showing the success image makes the result false. An empty list counts as all
    ''' success.
    ''' </summary>
    Private Function IsLoadResultAllSuccess() As Boolean
        For Each lvitem As ListViewItem In ltvDeviceList.Items
            If (lvitem.StateImageIndex <> IMG_INDEX_SUCCESS) Then
                Return False
            End If
        Next
        Return True
    End Function

    Public Event OnChangeDeviceManagementInfo As IWizardPanel.OnChangeDeviceManagementInfoEventHandler Implements IWizardPanel.OnChangeDeviceManagementInfo

    ''' <summary>
    ''' コンテキストメニューが表示される時に発生
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctmWriteResult_Popup(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmWriteResult.Popup
        ' The context menu items mirror the enabled state of the buttons they trigger.
        Me.ctmShowLog.Enabled = Me.btnLog_Acs.Enabled
        Me.ctmRetry.Enabled = Me.btnReTry_Acs.Enabled
    End Sub

    ''' <summary>
    ''' [詳細]
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctmShowLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmShowLog.Click
        Me.btnLog_Acs.PerformClick()
    End Sub

    Private Sub chkContinue_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkContinue.CheckedChanged
        ' The choice is stored on the parent form, and the Next button's tooltip is updated to
        ' match.
        CType(ParentForm, IWizardMain).ContinueFlag = chkContinue.Checked
        setToolTip(chkContinue.Checked)
    End Sub

    Public Event OnDeviceAccessEvent As IWizardPanel.OnDeviceAccessEventEventHandler Implements IWizardPanel.OnDeviceAccessEvent

    Public Event OnDeviceLockEvent As IWizardPanel.OnDeviceLockEventEventHandler Implements IWizardPanel.OnDeviceLockEvent

    Private Sub setToolTip(ByVal IsContinue As Boolean)
        If (IsContinue) Then
            myToolTip.SetToolTip(myNextButton, CResourceUtility.getResource("Info_Continue_BulkMaintenance"))
        Else
            myToolTip.SetToolTip(myNextButton, CResourceUtility.getResource("Info_Finish_BulkMaintenance"))
        End If
    End Sub

    ''' <summary>
    ''' A selected row is required, but every row in error is retried, not just the selected one.
    ''' </summary>
    Private Sub btnReTry_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReTry_Acs.Click


        '先頭行が選択されていない場合
        If (Me.ltvDeviceList.SelectedItems.Count = 0) Then
            Return
        End If

        Me.myBackButton.Enabled = False
        Me.myCancelButton.Enabled = False


        Me.btnLog_Acs.Enabled = False
        Me.chkContinue.Enabled = False
        Me.myNextButton.Enabled = False

        ObserverTimer.Interval = 1000
        ' Removing before adding keeps one Tick handler even though LoadData also attached one.
        RemoveHandler ObserverTimer.Tick, AddressOf ObserverTimer_Tick
        AddHandler ObserverTimer.Tick, AddressOf ObserverTimer_Tick
        ObserverTimer.Start()

        Dim dele As MfpAccessAsyncDelegate = AddressOf startWriteToDevice

        Me.btnReTry_Acs.Enabled = False

        Dim eventReg As Boolean = False

        For i As Integer = 0 To Me.ltvDeviceList.Items.Count - 1
            ' Resetting each error row to waiting before its worker starts keeps the running timer
            ' from treating the list as already finished.
            If Me.ltvDeviceList.Items(i).StateImageIndex = IMG_INDEX_ERROR Then
                Dim hostaddress As String = Convert.ToString(Me.ltvDeviceList.Items(i).Tag)
                Me.ltvDeviceList.Items(i).Text = CResourceUtility.getResource("Status_Waiting")
                Me.ltvDeviceList.Items(i).StateImageIndex = IMG_INDEX_WAIT
                ' Every device with a matching host address is started again, with the same
                ' callback as the first run.
                For Each dev As CDevice In m_DeviceList
                    If dev.HostAddress.Equals(hostaddress) Then
                        Dim asyncResult As IAsyncResult = dele.BeginInvoke(dev, AddressOf endWriteToDeviceCallback, dele)
                    End If
                Next
            End If
        Next

    End Sub

    Private Sub ctmRetry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmRetry.Click
        ' Same action as the retry button, including its need for a selected row.
        Me.btnReTry_Acs.PerformClick()
    End Sub
End Class
End Namespace
