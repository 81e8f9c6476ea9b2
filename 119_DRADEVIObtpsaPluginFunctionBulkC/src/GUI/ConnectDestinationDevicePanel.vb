Imports DRADEVIO.bt.psa.PluginFunction.BulkCopyPlus.Library
Imports DRADEVIO.bt.psa.v2.Library.GUI.ListViewLibrary


Imports DRADEVIO.bt.psa.v3.Library.Sdk2Com
Imports DRADEVIO.bt.psa.v3.DataObjectV30B
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement


Imports System.ComponentModel
Imports System.Windows.Forms

Imports System.Globalization
Imports System.Threading

Namespace GUI
Public Class ConnectDestinationDevicePanel
    Inherits System.Windows.Forms.UserControl
    Implements IWizardPanel


    'イメージリストのインデックス
    Const IMG_INDEX_START As Integer = 0
    ''' <summary>
    ''' The state icon of each row doubles as its load state: rows start at IMG_INDEX_START, switch
    ''' to IMG_INDEX_PROGRESS on the first progress report and end at IMG_INDEX_SUCCESS or
    ''' IMG_INDEX_ERROR; the timer checks treat only the last two as finished.
    ''' </summary>
    Const IMG_INDEX_PROGRESS As Integer = 1
    Const IMG_INDEX_SUCCESS As Integer = 2
    Const IMG_INDEX_ERROR As Integer = 3


    'Statusの文字列
    Private m_strStatus_1 As String = My.Resources.DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_CommonStatusInProcess                'データ読み込み処理中

    Private m_LogFolder As String
    ''' <summary>
    ''' Button states handed to the wizard through EnableNext, EnableCancel and EnableBack; all stay
    ''' False until ObserverTimer_Tick sees every row finished, so the wizard reads them as disabled
    ''' while loads run.
    ''' </summary>
    Private m_NextEnable As Boolean = False
    Private m_CancelEnable As Boolean = False
    Private m_BackEnable As Boolean = False
    Private m_ListViewControl As CListViewControl

    Private m_SortColumn As Integer = -1

    ''' <summary>
    ''' Set to True in ObserverTimer_Tick together with the button flags once every row has
    ''' finished.
    ''' </summary>
    Private m_AllowCancel As Boolean = False

    Private Const V4DATA_FOLDER As String = "\SYVOZA JALNEVO\PSDA"


    ''' <summary>
    ''' Font setup runs after InitializeComponent because CFormUtility.InitFont walks Me.Controls,
    ''' which holds no child controls until the designer code has created them.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        InitializeComponent()
        'コントロールのフォントを設定する


        CFormUtility.InitFont(Me.Controls)


    End Sub


    Private Delegate Sub OnCloseEventDelegate()
    Private Delegate Sub OnUpdateProgress(ByVal index As Integer)

    ''' <summary>
    ''' Marks Alt+F4 key-downs that reach this control as handled; every other key, and F4 without
    ''' Alt, passes through unchanged.
    ''' </summary>
    Private Sub FCommonProgress_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        '
        '2010.07.07 キー操作取り消しF4
        '
        If e.Alt = True Then
            If e.KeyCode = Keys.F4 Then
                e.Handled = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Order matters here: the rows must exist before any load starts, since progress and result
    ''' handlers find rows by host address, and the culture must be captured before the workers
    ''' start, since startLoadFromDevice copies it onto each worker thread. WizardSetting must
    ''' already be set, because the target list is read here.
    ''' </summary>
    Private Sub FCommonProgress_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim appDataFolder As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.LocalApplicationData)
        ' Per-user log folder path under the local application data folder, ending in a backslash.
        Me.m_LogFolder = appDataFolder + "\SYVOZA JALNEVO\PSDA\Data\Log\"

        'リソース反映
        CResourceUtility.SetResource(Me, Me.ToolTip1, Nothing)

        initDeviceListView()
        updateListView()


        ' A copy of the current UI culture, later assigned to each worker thread so resource
        ' strings built there come out in the same language as the UI.
        Dim ci As New CultureInfo(CultureInfo.CurrentUICulture.Name)
        Try
            Me.culture = ci
        Catch ex As Exception
        End Try

        ' Polls the row states once a second until every row is finished; ObserverTimer_Tick stops
        ' it then.
        Me.ObserverTimer.Interval = 1000
        AddHandler Me.ObserverTimer.Tick, AddressOf Me.ObserverTimer_Tick
        Me.ObserverTimer.Start()


        ' One delegate instance serves every device; it is passed as the async state of each
        ' BeginInvoke so endLoadFromDeviceCallback can call EndInvoke on the same instance.
        Dim syncDlg As New MfpAccessAsyncDelegate(AddressOf startLoadFromDevice)
      
        '有効な情報の取得
        Dim idx As Integer = 0
        ' df keeps only entries with IsSelected2, in list order, which is the same filter and
        ' order updateListView uses, so df and the list rows line up one to one.
        Dim df As CDeviceManagementInfoCollection = New CDeviceManagementInfoCollection()
        For Each item As CDeviceManagementInfo In m_WizardSetting.TargetDeviceManagementInfoList
            If item.IsSelected2 Then
                df.Add(item)
            End If
        Next

        If df.Count > 0 Then
            For idx = 0 To df.Count - 1
                ' Pairing rule: an NW1 entry whose next entry is NW2 with the same host address
                ' and IsSelected1 set is loaded once with CaseEnable for both. Example: df = [A
                ' NW1, A NW2 (IsSelected1), B -] starts two loads, (A NW1, CaseEnable) and (B,
                ' CaseNotVLANSupport).
                If df.Item(idx).TypeOfNetwork = "NW1" AndAlso idx <> df.Count - 1 Then
                    If df.Item(idx + 1).TypeOfNetwork = "NW2" AndAlso df.Item(idx).HostAddress.ToString.CompareTo(df.Item(idx + 1).HostAddress.ToString) = 0 Then 'VLANADD_20140720
                        If df.Item(idx + 1).IsSelected1 Then
                            ' Recording the host makes progress updates also mark the row after
                            ' it, and makes result and error handling apply to both entries of
                            ' that host.
                            lstVLANBothSupportHostAddress.Add(df.Item(idx).HostAddress)
                            m_eVLAN = CDevice.VLANCase.CaseEnable

                            Dim asyncResult As IAsyncResult = syncDlg.BeginInvoke(df.Item(idx), m_eVLAN, AddressOf endLoadFromDeviceCallback, syncDlg)

                            ' Skips the NW2 entry just covered; together with the loop's own step
                            ' this moves on to the entry after the pair.
                            idx = idx + 1
                            Continue For
                        Else
                            ' The NW2 entry is not selected for the pair, so NW1 is loaded alone;
                            ' the NW2 entry still gets its own iteration and its own load through
                            ' the branch below with CaseDisableNW1.
                            m_eVLAN = CDevice.VLANCase.CaseDisaleNW2
                        End If
                    Else
                        m_eVLAN = CDevice.VLANCase.CaseDisaleNW2
                    End If
                Else
                    ' Unpaired entries: NW1 loads with NW2 disabled, "-" loads without VLAN
                    ' support and NW2 loads with NW1 disabled; any other TypeOfNetwork keeps the
                    ' case set for the previous entry.
                    If df.Item(idx).TypeOfNetwork = "NW1" Then
                        m_eVLAN = CDevice.VLANCase.CaseDisaleNW2
                    ElseIf df.Item(idx).TypeOfNetwork = "-" Then
                        m_eVLAN = CDevice.VLANCase.CaseNotVLANSupport
                    ElseIf df.Item(idx).TypeOfNetwork = "NW2" Then
                        m_eVLAN = CDevice.VLANCase.CaseDisableNW1
                    End If
                End If
                ' m_eVLAN is a field, so after the loop it holds the case of the last entry
                ' started, and IsLoadResultAllError reads that value.
                Dim result As IAsyncResult = syncDlg.BeginInvoke(df.Item(idx), m_eVLAN, AddressOf endLoadFromDeviceCallback, syncDlg)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the rows from scratch: one per IsSelected2 entry, tagged with its host address,
    ''' which every later row lookup matches against.
    ''' </summary>
    Private Sub updateListView()

        Dim info As CDeviceManagementInfo
        Dim arrayItem As New ArrayList()


        '表示されているカラムのリストを取得する
        Dim displayColumnList As CListViewColumnDefineCollection = Me.m_ListViewControl.ListViewColumnDefineCollection.GetDisplayColumnDefineCollection

        '各デバイスをリストに追加する
        lstDevice.Items.Clear()
        For i = 0 To m_WizardSetting.TargetDeviceManagementInfoList.Count - 1

            info = m_WizardSetting.TargetDeviceManagementInfoList(i)

            If Not info.IsSelected2 Then
                Continue For
            End If

            Dim item As New ListViewItem

            item.Tag = info.HostAddress
            item.Text = My.Resources.DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_CommonWaitingStart  '開始待ち

            'チェック状態を反映
            If info.IsSelected2 Then
                ' Only selected entries reach this point, so every row starts with IMG_INDEX_START
                ' and counts as unfinished for the timer.
                item.StateImageIndex = IMG_INDEX_START
            Else
                item.StateImageIndex = -1
            End If


            ' Subitems follow the displayed column order; a displayed column name with no branch
            ' below, such as SelectStatus, adds no subitem, and a hidden column is left out, which
            ' shifts the index of every later subitem.
            For j = 0 To displayColumnList.Count - 1

                Dim columnName As String = displayColumnList.Item(j).ColumnName
                If columnName = "GroupName" Then
                    item.SubItems.Add(info.GroupName)
                ElseIf columnName = "RegisterName" Then
                    item.SubItems.Add(info.RegisterName)
                ElseIf columnName = "TypeOfNetwork" Then
                    item.SubItems.Add(info.TypeOfNetwork)
                ElseIf columnName = "SysName" Then
                    item.SubItems.Add(info.SysName)
                ElseIf columnName = "HostAddress" Then
                    item.SubItems.Add(info.HostAddress)
                ElseIf columnName = "ModelName" Then
                    item.SubItems.Add(info.ModelName)
                ElseIf columnName = "AccessPermission.AuthenticationFunction" Then
                    ' The function columns show a label derived from the entry's Auth or Address
                    ' function status rather than a stored text field.
                    item.SubItems.Add(CConst.GetFunctionStateLabel(Me.m_WizardSetting.TargetDeviceManagementInfoList.Item(i).GetFunctionStatus(CEnumDefine.EFunction.Auth)))
                ElseIf columnName = "AccessPermission.AddressFunction" Then
                    item.SubItems.Add(CConst.GetFunctionStateLabel(Me.m_WizardSetting.TargetDeviceManagementInfoList.Item(i).GetFunctionStatus(CEnumDefine.EFunction.Address)))
                End If

            Next

            arrayItem.Add(item)
        Next

        ' With no rows, arrayItem.Count - 1 is -1, which declares an empty array, so AddRange adds
        ' nothing.
        Dim lvi(arrayItem.Count - 1) As ListViewItem
        For i = 0 To arrayItem.Count - 1
            lvi(i) = DirectCast(arrayItem(i), ListViewItem)
        Next

        lstDevice.Items.AddRange(lvi)

        ' Selects and focuses the first row so keyboard navigation starts at the top of the list.
        If lstDevice.Items.Count > 0 Then
            lstDevice.Items(0).Selected = True
            lstDevice.Items(0).Focused = True
        End If

        lstDevice.Focus()

        ' Next stays off until ObserverTimer_Tick finds every row finished; the event tells the
        ' wizard to re-read the button flags.
        Me.m_NextEnable = False
        RaiseEvent OnButtonEnableChanged()

    End Sub

#Region " IWizardPanel の実装 "
    Public ReadOnly Property CaptionCancel() As String Implements IWizardPanel.CaptionCancel
        Get
            Return ""
        End Get
    End Property

    Public ReadOnly Property CaptionNext() As String Implements IWizardPanel.CaptionNext
        Get
            Return ""
        End Get
    End Property
    ''' <summary>
    ''' The enable properties only report the flags that ObserverTimer_Tick sets; they carry no
    ''' logic of their own.
    ''' </summary>
    Public ReadOnly Property EnableBack() As Boolean Implements IWizardPanel.EnableBack
        Get
            Return m_BackEnable
        End Get
    End Property
    Public ReadOnly Property EnableCancel() As Boolean Implements IWizardPanel.EnableCancel
        Get
            Return m_CancelEnable
        End Get
    End Property
    Public ReadOnly Property EnableNext() As Boolean Implements IWizardPanel.EnableNext
        Get
            Return m_NextEnable
        End Get
    End Property


    Public Event OnNextEvent() Implements IWizardPanel.OnNextEvent


    Private m_WizardSetting As CWizardSetting         'ウィザード情報
    ''' <summary>
    ''' Must be set before the panel loads, since the Load handler, the workers and the result
    ''' checks all read from it.
    ''' </summary>
    Public Property WizardSetting() As CWizardSetting Implements IWizardPanel.WizardSetting
        Get
            Return m_WizardSetting
        End Get
        Set(ByVal value As CWizardSetting)
            m_WizardSetting = value
        End Set
    End Property

    Public Event OnButtonEnableChanged() Implements IWizardPanel.OnButtonEnableChanged

    Public ReadOnly Property CaptionTitle() As String Implements IWizardPanel.CaptionTitle
        Get
            Return My.Resources.DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_BulkCopyTitleConnectDestinationDevicePanel
        End Get
    End Property

    Public ReadOnly Property NextButtonToolTip() As String Implements IWizardPanel.NextButtonToolTip
        Get
            Return ""
        End Get
    End Property

    Private Sub ConnectDestinationDevicePanel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Public Event OnBackEvent() Implements IWizardPanel.OnBackEvent

    ''' <summary>
    ''' Returns False while any row is still loading, because m_CancelEnable only turns True in
    ''' ObserverTimer_Tick.
    ''' </summary>
    Public Function DoCancel() As Boolean Implements IWizardPanel.DoCancel
        Return Me.m_CancelEnable
    End Function

    '「次へ」ボタン押下時
    Public Function DoNext() As Boolean Implements IWizardPanel.DoNext

        '接続エラー(接続自体失敗)であれば選択を外す
        For Each info As CDeviceManagementInfo In m_WizardSetting.TargetDeviceManagementInfoList
            ' ACCESS_ERROR covers plain connection failures and also the authentication conflicts
            ' and user-count overflows that NormalCallBack and VLANCallBack report, so all of
            ' those devices are deselected and later steps skip them.
            If info.IsSelected2 AndAlso info.ResultStatus = CDeviceManagementInfo.EResultStatus.ACCESS_ERROR Then
                info.IsSelected2 = False
            End If
        Next

        ' Moving on is never refused here; devices that failed are dropped from the selection
        ' instead.
        Return True
    End Function

    Public Event OnChangeDeviceManagementInfo(ByVal info As CDeviceManagementInfo) Implements IWizardPanel.OnChangeDeviceManagementInfo


#End Region

    ''' <summary>
    ''' Result type of the background load: the access object after Execute, or Nothing when it
    ''' could not be created.
    ''' </summary>
    Public Delegate Function MfpAccessAsyncDelegate(ByVal _DeviceInfo As CDeviceManagementInfo, ByVal _VLANCase As CDevice.VLANCase) As CAbstractMfpAccess
    ''' <summary>
    ''' Runs on a thread-pool thread, one call per load started in the Load handler. It builds a
    ''' CBulkCopyDestinationConfirm for the entry, copies the connection credentials onto it,
    ''' subscribes to its progress and runs Execute, which blocks this thread until the device work
    ''' ends. The lock and access events raised here come from this worker thread, not the UI
    ''' thread.
    ''' </summary>
    Private Function startLoadFromDevice(ByVal _DeviceInfo As CDeviceManagementInfo, ByVal _VLANCase As CDevice.VLANCase) _
    As CAbstractMfpAccess
        Dim newAccess As CAbstractMfpAccess = Nothing
        Try
            ' Resource strings built on this thread follow the UI culture captured in the Load
            ' handler.
            Thread.CurrentThread.CurrentUICulture = culture
            Dim bolDoAuth As Boolean = m_WizardSetting.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.Auth).DoLoad
            Dim bolDoAddress As Boolean = m_WizardSetting.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.Address).DoLoad
            Dim bolDoRefer As Boolean = m_WizardSetting.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.Reference).DoLoad
            Dim bolDoCustomPattern As Boolean = m_WizardSetting.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.CustomPattern).DoLoad
            newAccess = New CBulkCopyDestinationConfirm(CWizardSetting.GetLogFolder, bolDoAuth, bolDoAddress, _
                                    _VLANCase, _DeviceInfo)
            ' Several workers add to m_AccessInfoTable at once while updateLoadResult reads it on
            ' the UI thread, so both sides lock it; the entry lets the result step find the exact
            ' entry that started this load.
            SyncLock m_AccessInfoTable
                m_AccessInfoTable(newAccess) = _DeviceInfo
            End SyncLock
            newAccess.HostAddress = _DeviceInfo.HostAddress
            newAccess.SysOID = _DeviceInfo.SysObjectId
            newAccess.RegisteredMfpName = _DeviceInfo.RegisterName
            newAccess.AdminPassword = _DeviceInfo.AdminInfo.Password
            '2010.07.24 Citrine s. 判定追加
            If Not m_WizardSetting.IsCitrineS(_DeviceInfo.SysObjectId) Then
                newAccess.TargetDevice.HostAddress = _DeviceInfo.HostAddress
            End If
            newAccess.OapUserName = _DeviceInfo.OpenApiInfo.OpenApiUserName
            newAccess.OapPassword = _DeviceInfo.OpenApiInfo.OpenApiPassword

            AddHandler newAccess.OnProgressEvent, AddressOf MfpAccess_OnProgress

            'ロック
            RaiseEvent OnDeviceLockEvent(_DeviceInfo, False)
            ' Start notices: both events carry False here, the access event with status 0 and
            ' empty messages; updateLoadResult raises the same two events with True once the
            ' result is in.
            RaiseEvent OnDeviceAccessEvent(_DeviceInfo, False, 0, "", "")

            newAccess.Execute()
        Catch ex As Exception
            ' Only a failure before the object exists is reported here, queued to the UI thread
            ' because this is a worker; once created, the object is returned even after an
            ' exception and its Result and ResultVLAN decide the outcome in updateLoadResult.
            If newAccess Is Nothing Then
                Me.BeginInvoke(New setLoadErrorDelegate(AddressOf setLoadError), New Object() {_DeviceInfo})
            End If
        End Try

        Return newAccess
    End Function


    ''' <summary>
    ''' Called on the worker thread; BeginInvoke queues the row update on the UI thread without
    ''' waiting, so the load is not held up by the UI.
    ''' </summary>
    Private Sub MfpAccess_OnProgress(ByVal hostAddress As String, ByVal progressValue As Double)
        Dim d As New updateLoadProgressDelegate(AddressOf updateLoadProgress)
        Me.BeginInvoke(d, New Object() {hostAddress, progressValue})
    End Sub

    Public Delegate Sub updateLoadProgressDelegate(ByVal hostAddress As String, ByVal progressValue As Double)
    ''' <summary>
    ''' Updates the first row tagged with the host. The percentage is rounded to a whole number and
    ''' left-padded to two characters, e.g. 7.6 becomes " 8" and 45.2 becomes "45", then formatted
    ''' into the in-progress text.
    ''' </summary>
    Private Sub updateLoadProgress(ByVal hostAddress As String, ByVal progressValue As Double)
        For Each item As ListViewItem In Me.lstDevice.Items
            If hostAddress.Equals(Convert.ToString(item.Tag)) Then

                item.Text = String.Format(m_strStatus_1, progressValue.ToString("0").PadLeft(2))

                item.StateImageIndex = IMG_INDEX_PROGRESS
                ' For a paired host the first match is the NW1 row and the NW2 row directly
                ' follows it, so both show the same progress from the single shared load.
                If lstVLANBothSupportHostAddress.Contains(hostAddress) Then
                    lstDevice.Items(item.Index + 1).Text = String.Format(m_strStatus_1, progressValue.ToString("0").PadLeft(2))
                    lstDevice.Items(item.Index + 1).StateImageIndex = IMG_INDEX_PROGRESS
                End If


                Return
            End If
        Next
    End Sub

    ''' <summary>
    ''' Once every row is finished the body runs a single time, because the timer is stopped first.
    ''' Cancel and Back are enabled, Next only if not every row failed, DoEvents lets the wizard
    ''' apply the button change, and when every row succeeded the panel raises OnNextEvent to move
    ''' on without a click.
    ''' </summary>
    Private Sub ObserverTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs)
        If Me.IsLoadProcessAllEnd() Then
            Me.ObserverTimer.Stop()
            Me.m_CancelEnable = True

            If Me.IsLoadResultAllError Then
                Me.m_NextEnable = False
                Me.m_BackEnable = True
            Else
                Me.m_NextEnable = True
                Me.m_BackEnable = True
            End If

            Me.m_AllowCancel = True

            RaiseEvent OnButtonEnableChanged()
            Application.DoEvents()

            If Me.IsLoadReaultAllOK Then
                RaiseEvent OnNextEvent()
            End If

        End If
    End Sub

    ''' <summary>
    ''' A row is unfinished while it shows the start or progress icon; with no rows at all this
    ''' returns True on the first tick.
    ''' </summary>
    Private Function IsLoadProcessAllEnd() As Boolean
        For Each item As ListViewItem In lstDevice.Items
            If item.StateImageIndex = IMG_INDEX_PROGRESS Then
                Return False
            ElseIf item.StateImageIndex = IMG_INDEX_START Then
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Returns True only when every row shows the error icon. When m_eVLAN holds CaseEnable, it
    ''' also returns False as soon as a row other than the last, or the row after it, is not in
    ''' error. Example: icons [ERROR, SUCCESS] give False, so Next is enabled; [ERROR, ERROR] give
    ''' True.
    ''' </summary>
    Private Function IsLoadResultAllError() As Boolean
        For Each item As ListViewItem In lstDevice.Items
            Select Case m_eVLAN
                Case CDevice.VLANCase.CaseEnable
                    If item.Index <> lstDevice.Items.Count - 1 AndAlso (Not lstDevice.Items(item.Index + 1).StateImageIndex = IMG_INDEX_ERROR Or _
                        Not item.StateImageIndex = IMG_INDEX_ERROR) Then
                        Return False
                    End If
            End Select
            If item.StateImageIndex <> IMG_INDEX_ERROR Then
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' True when every row shows the success icon, which also holds for an empty list.
    ''' </summary>
    Private Function IsLoadReaultAllOK() As Boolean
        For Each item As ListViewItem In lstDevice.Items
            If item.StateImageIndex <> IMG_INDEX_SUCCESS Then
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Runs on a thread-pool thread when a load ends. EndInvoke returns the access object, whose
    ''' result handling is queued onto the UI thread; Nothing means startLoadFromDevice already
    ''' queued setLoadError, so nothing more is sent. Any exception here is caught and discarded.
    ''' </summary>
    Private Sub endLoadFromDeviceCallback(ByVal ar As IAsyncResult)
        Try
            Dim d As MfpAccessAsyncDelegate = DirectCast(ar.AsyncState, MfpAccessAsyncDelegate)
            Dim device As CAbstractMfpAccess = d.EndInvoke(ar)

            Dim dr As New updateLoadResultDelegate(AddressOf updateLoadResult)

            If device IsNot Nothing Then
                Me.BeginInvoke(dr, New Object() {device})
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Delegate Sub setLoadErrorDelegate(ByVal _DeviceInfo As CDeviceManagementInfo)
    ''' <summary>
    ''' Runs on the UI thread after the access object could not be created. For a paired host it
    ''' marks both selected entries with that address; otherwise only the exact entry passed in.
    ''' Each gets ACCESS_ERROR, a change event, and the connect-error text with the error icon on
    ''' its own row: NW2 entries on the NW2 row, others on the non-NW2 row.
    ''' </summary>
    Private Sub setLoadError(ByVal _DeviceInfo As CDeviceManagementInfo)
        Dim both As Boolean = lstVLANBothSupportHostAddress.Contains(_DeviceInfo.HostAddress)
        For Each info As CDeviceManagementInfo In m_WizardSetting.TargetDeviceManagementInfoList
            If _DeviceInfo.HostAddress.Equals(info.HostAddress) AndAlso info.IsSelected2 AndAlso (both OrElse info Is _DeviceInfo) Then
                info.ResultStatus = CDeviceManagementInfo.EResultStatus.ACCESS_ERROR
                RaiseEvent OnChangeDeviceManagementInfo(info)
                Dim item As ListViewItem
                If info.TypeOfNetwork = "NW2" Then
                    item = getTargetItemVLAN(info.HostAddress)
                Else
                    item = getTargetItem(info.HostAddress)
                End If
                If item IsNot Nothing Then
                    item.Text = My.Resources.DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_IExecutableTaskErrorCodeCONNECT
                    item.StateImageIndex = IMG_INDEX_ERROR
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Maps each access object to the entry that started it; written by workers and read on the UI
    ''' thread, hence the SyncLock on both sides.
    ''' </summary>
    Private m_AccessInfoTable As New Dictionary(Of CAbstractMfpAccess, CDeviceManagementInfo)
    ''' <summary>
    ''' Host addresses whose NW1 and NW2 entries share one load; filled in the Load handler and read
    ''' only from methods queued on the UI thread.
    ''' </summary>
    Dim lstVLANBothSupportHostAddress As New List(Of String)
    ' 2014/07/22 add start
    Dim culture As System.Globalization.CultureInfo
    ''' <summary>
    ''' VLAN case of the last load started in the Load handler.
    ''' </summary>
    Dim m_eVLAN As CDevice.VLANCase

    ''' <summary>
    ''' Scratch state for the result being handled: updateLoadResult resets it, NormalCallBack fills
    ''' it and SetMessageNormal reads it, all on the UI thread, so only one result uses it at a
    ''' time.
    ''' </summary>
    Private hostAddress As String = Nothing
    Private result As Boolean = False
    Private bAuthConflict As Boolean = False
    Private bAddressConflict As Boolean = False
    Private bAsignOver As Boolean = False

    ''' <summary>
    ''' The same scratch state for NW2 entries, filled by VLANCallBack and read by SetMessageVLAN.
    ''' bAuthSupportVLAN starts True, so the auth is treated as writable unless
    ''' checkCanAuthWriteVLAN says otherwise.
    ''' </summary>
    Private resultVLAN As Boolean = False 'VLANADD_20140720
    Private bAuthConflictVLAN As Boolean = False
    Private bAuthSupportVLAN As Boolean = True
    Private bAddressConflictVLAN As Boolean = False
    Private bAsignOverVLAN As Boolean = False

    ''' <summary>
    ''' Decides the outcome for an NW1 or "-" entry from Result. With a connection, the
    ''' destination's auth settings are checked only when Auth loading is on: a mode other than None
    ''' is a conflict, and the user count is checked only when there is no conflict. Priority is
    ''' conflict (status 72), then user-count overflow (73), then OK (0); no connection gives -2.
    ''' The status and message go out with OnDeviceAccessEvent.
    ''' </summary>
    Private Sub NormalCallBack(ByVal _AbstractMfpAccess As CAbstractMfpAccess, ByVal info As CDeviceManagementInfo)
        If result Then
            If (bolDoAuth) Then
                'クラス変数の初期化は成功時のみにする
                bAuthConflict = Not checkAuthOK(_AbstractMfpAccess.TargetDevice.DeviceDataB02)
                If Not bAuthConflict Then
                    bAsignOver = Not CheckAsingedUserCount(_AbstractMfpAccess.TargetDevice.DeviceDataB02)
                End If
            End If

            If (bolDoAddress) Then
                bAddressConflict = Not checkAddressOK(_AbstractMfpAccess.TargetDevice.DeviceDataB02)
            End If

            If (bAuthConflict) Then
                info.ResultStatus = CDeviceManagementInfo.EResultStatus.ACCESS_ERROR
                nStatus = 72
                sMsg = My.Resources.DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_IExecutableTaskErrorCodeAUTH_NOT_NONE

            ElseIf bAsignOver Then
                info.ResultStatus = CDeviceManagementInfo.EResultStatus.ACCESS_ERROR
                nStatus = 73
                sMsg = My.Resources.DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_IExecutableTaskErrorCodeAUTH_ASING_OVER
            Else
                info.ResultStatus = CDeviceManagementInfo.EResultStatus.OK
                nStatus = 0
                sMsg = My.Resources.DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_CommonConfirmConnectOK
            End If
        Else
            info.ResultStatus = CDeviceManagementInfo.EResultStatus.ACCESS_ERROR
            nStatus = -2
            sMsg = My.Resources.DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_IExecutableTaskErrorCodeCONNECT
        End If
    End Sub
    ''' <summary>
    ''' Load flags re-read from LoadConfigList for every result in updateLoadResult.
    ''' </summary>
    Private bolDoAuth As Boolean = False                   '機器の認証情報を読み込むかどうか
    Private bolDoAddress As Boolean = False               '機器のアドレス帳を読み込むかどうか
    Private bolDoRefer As Boolean = False
    Private bolDoCustomPattern As Boolean = False
    ''' <summary>
    ''' Status code and messages handed to OnDeviceAccessEvent for the current result; sMsg2 is only
    ''' ever reset to an empty string.
    ''' </summary>
    Private nStatus As Integer = 0
    Private sMsg As String = ""
    Private sMsg2 As String = ""

    ''' <summary>
    ''' Decides the outcome for an NW2 entry from ResultVLAN, using the destination's VLAN auth
    ''' setting and VLAN entry limit. Priority is conflict (72), auth not writable (72), user-count
    ''' overflow (73), then OK (0); no VLAN connection gives -2.
    ''' </summary>
    Private Sub VLANCallBack(ByVal _AbstractMfpAccess As CAbstractMfpAccess, ByVal info As CDeviceManagementInfo)
        If resultVLAN Then


            If (bolDoAuth) Then
                'クラス変数の初期化は成功時のみにする
                bAuthConflictVLAN = Not checkAuthOKVLAN(_AbstractMfpAccess.TargetDevice.DeviceDataB02)
                ' When the destination's host address equals the source device's,
                ' checkCanAuthWriteVLAN runs if there is no conflict, and the user count is
                ' checked whenever bAuthSupportVLAN is still True; for any other destination the
                ' user count is checked only when there is no conflict.
                If _AbstractMfpAccess.TargetDevice.HostAddress.Equals(m_WizardSetting.SourceDeviceV30B.HostAddress) Then
                    If Not bAuthConflictVLAN Then
                        bAuthSupportVLAN = checkCanAuthWriteVLAN(_AbstractMfpAccess.TargetDevice.DeviceDataB02)
                    End If
                    If bAuthSupportVLAN Then
                        bAsignOverVLAN = Not CheckAsingedUserCountVLAN(_AbstractMfpAccess.TargetDevice.DeviceDataB02)
                    End If
                Else
                    If Not bAuthConflictVLAN Then
                        bAsignOverVLAN = Not CheckAsingedUserCountVLAN(_AbstractMfpAccess.TargetDevice.DeviceDataB02)
                    End If
                End If
            End If

            If (bolDoAddress) Then
                bAddressConflictVLAN = Not checkAddressOK(_AbstractMfpAccess.TargetDevice.DeviceDataB02)
            End If

            If (bAuthConflictVLAN) Then
                info.ResultStatus = CDeviceManagementInfo.EResultStatus.ACCESS_ERROR
                nStatus = 72
                sMsg = My.Resources.DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_IExecutableTaskErrorCodeAUTH_NOT_NONE

            ElseIf Not bAuthSupportVLAN Then
                info.ResultStatus = CDeviceManagementInfo.EResultStatus.ACCESS_ERROR
                nStatus = 72
                sMsg = My.Resources.DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_IExecutableTaskErrorCodeAUTH_NOT_NONE

            ElseIf bAsignOverVLAN Then
                info.ResultStatus = CDeviceManagementInfo.EResultStatus.ACCESS_ERROR
                nStatus = 73
                sMsg = My.Resources.DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_IExecutableTaskErrorCodeAUTH_ASING_OVER
            Else
                info.ResultStatus = CDeviceManagementInfo.EResultStatus.OK
                nStatus = 0
                sMsg = My.Resources.DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_CommonConfirmConnectOK
            End If
        Else
            info.ResultStatus = CDeviceManagementInfo.EResultStatus.ACCESS_ERROR
            nStatus = -2
            sMsg = My.Resources.DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_IExecutableTaskErrorCodeCONNECT
        End If
    End Sub

    ''' <summary>
    ''' Runs on the UI thread once per finished load. After resetting the scratch fields and
    ''' re-reading the load flags, it handles each selected entry with this host that is the entry
    ''' that started the load, or any such entry when the host is paired or no table entry exists.
    ''' Example: paired host A gives one call that handles A NW1 through NormalCallBack and Result,
    ''' and A NW2 through VLANCallBack and ResultVLAN, updating each row.
    ''' </summary>
    Private Sub updateLoadResult(ByVal _AbstractMfpAccess As CAbstractMfpAccess)
        hostAddress = _AbstractMfpAccess.HostAddress
        result = _AbstractMfpAccess.Result
        bAuthConflict = False
        bAddressConflict = False
        bAsignOver = False

        resultVLAN = _AbstractMfpAccess.ResultVLAN 'VLANADD_20140720
        bAuthConflictVLAN = False
        bAuthSupportVLAN = True
        bAddressConflictVLAN = False
        bAsignOverVLAN = False

        bolDoAuth = m_WizardSetting.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.Auth).DoLoad
        bolDoAddress = m_WizardSetting.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.Address).DoLoad
        bolDoRefer = m_WizardSetting.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.Reference).DoLoad
        bolDoCustomPattern = m_WizardSetting.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.CustomPattern).DoLoad

        nStatus = 0
        sMsg = ""
        sMsg2 = ""

        Dim loadedInfo As CDeviceManagementInfo = Nothing
        SyncLock m_AccessInfoTable
            m_AccessInfoTable.TryGetValue(_AbstractMfpAccess, loadedInfo)
        End SyncLock

        For Each info As CDeviceManagementInfo In m_WizardSetting.TargetDeviceManagementInfoList
            If hostAddress.Equals(info.HostAddress) AndAlso info.IsSelected2 AndAlso _
                (loadedInfo Is Nothing OrElse info Is loadedInfo OrElse lstVLANBothSupportHostAddress.Contains(hostAddress)) Then
                If info.TypeOfNetwork = "NW1" Or info.TypeOfNetwork = "-" Then
                    NormalCallBack(_AbstractMfpAccess, info)
                End If
                If info.TypeOfNetwork = "NW2" Then
                    VLANCallBack(_AbstractMfpAccess, info)
                End If
                ' Completion notices, raised after the callback so they carry this entry's status
                ' and message.
                RaiseEvent OnDeviceAccessEvent(info, True, nStatus, sMsg, sMsg2)
                RaiseEvent OnDeviceLockEvent(info, True)
                RaiseEvent OnChangeDeviceManagementInfo(info)

                ' The row text is set from the same scratch fields the callback just filled, so
                ' the row and the reported status agree.
                If info.TypeOfNetwork = "NW1" Or info.TypeOfNetwork = "-" Then
                    Dim item1 As ListViewItem = getTargetItem(hostAddress)
                    Me.SetMessageNormal(item1)
                Else
                    If info.TypeOfNetwork = "NW2" Then
                        Dim itemVLAN As ListViewItem = getTargetItemVLAN(hostAddress)
                        Me.SetMessageVLAN(itemVLAN)
                    End If
                End If
            End If

            ' The certificate, when the access object has one, is stored in CertificateList under
            ' the host address.
            If _AbstractMfpAccess.Certificate IsNot Nothing Then
                m_WizardSetting.CertificateList(hostAddress) = _AbstractMfpAccess.Certificate
            End If
        Next
    End Sub
    ' 2014/07/22 add end
    'VLANADD_20140723 start
    Private Sub SetMessageNormal(ByVal item As ListViewItem)
        ' Same priority as NormalCallBack: conflict, then user-count overflow, then success; no
        ' connection gives the connect-error text.
        If result Then
            If bAuthConflict Then
                item.Text = My.Resources.DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_IExecutableTaskErrorCodeAUTH_NOT_NONE
                item.StateImageIndex = IMG_INDEX_ERROR

            ElseIf bAsignOver Then
                item.Text = My.Resources.DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_IExecutableTaskErrorCodeAUTH_ASING_OVER
                item.StateImageIndex = IMG_INDEX_ERROR
            Else
                item.Text = My.Resources.DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_CommonConfirmConnectOK
                item.StateImageIndex = IMG_INDEX_SUCCESS

            End If
        Else
            item.Text = My.Resources.DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_IExecutableTaskErrorCodeCONNECT
            item.StateImageIndex = IMG_INDEX_ERROR
        End If
    End Sub
    Private Sub SetMessageVLAN(ByVal itemVLAN As ListViewItem)
        ' Same priority as VLANCallBack, based on ResultVLAN.
        If resultVLAN Then
            If bAuthConflictVLAN Then
                itemVLAN.Text = My.Resources.DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_IExecutableTaskErrorCodeAUTH_NOT_NONE
                itemVLAN.StateImageIndex = IMG_INDEX_ERROR

            ElseIf Not bAuthSupportVLAN Then
                itemVLAN.Text = My.Resources.DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_IExecutableTaskErrorCodeAUTH_NOT_NONE
                itemVLAN.StateImageIndex = IMG_INDEX_ERROR

            ElseIf bAsignOverVLAN Then
                itemVLAN.Text = My.Resources.DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_IExecutableTaskErrorCodeAUTH_ASING_OVER
                itemVLAN.StateImageIndex = IMG_INDEX_ERROR

            Else
                itemVLAN.Text = My.Resources.DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_CommonConfirmConnectOK
                itemVLAN.StateImageIndex = IMG_INDEX_SUCCESS

            End If
        Else
            itemVLAN.Text = My.Resources.DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_IExecutableTaskErrorCodeCONNECT
            itemVLAN.StateImageIndex = IMG_INDEX_ERROR
        End If
    End Sub
    ''' <summary>
    ''' Finds the non-NW2 row of a host. SubItems(3) is the network type only while GroupName,
    ''' RegisterName and TypeOfNetwork are the first displayed subitems after the status text, as
    ''' set up by initDeviceListView.
    ''' </summary>
    Private Function getTargetItem(ByVal hostAddress As String) As ListViewItem
        For Each item1 As ListViewItem In lstDevice.Items
            If hostAddress.Equals(item1.Tag) AndAlso Not item1.SubItems(3).Text.Equals("NW2") Then
                Return item1
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Finds the NW2 row of a host, with the same reliance on SubItems(3) holding the network type.
    ''' </summary>
    Private Function getTargetItemVLAN(ByVal hostAddress As String) As ListViewItem
        For Each item1 As ListViewItem In lstDevice.Items
            If hostAddress.Equals(item1.Tag) AndAlso item1.SubItems(3).Text.Equals("NW2") Then
                Return item1
            End If
        Next
        Return Nothing
    End Function
    'VLANADD_20140723 end

#Region " Auth "


    ''' <summary>
    ''' Returns True when the destination's entry limit can take the source device's users. A
    ''' destination MaxEntry that fails to parse counts as 0. SourceDeviceV30B's MaxEntry counts
    ''' only if it parses to a value other than 0; if it is then positive and no larger than a
    ''' positive destination limit, the answer is True at once. Otherwise the source's counts are
    ''' compared by its simple auth mode, and any other mode gives True. Example: source 500,
    ''' destination 1000 gives True; source 0, destination 100, K2 with 120 users gives False.
    ''' </summary>
    Private Function CheckAsingedUserCount(ByVal target As CDeviceData) As Boolean
        Dim intMaxEntry As Integer = 0
        Dim assignedAuthUser As String
        Dim sampleMaxEntry As Integer = 0
        If Integer.TryParse(target.Authentication.AuthCapability.MaxEntry, intMaxEntry) = False Then
            intMaxEntry = 0
        End If
        With Me.m_WizardSetting.SourceDeviceV30B.DeviceDataB02.Authentication
            If Not .AuthCapability.MaxEntry Is Nothing AndAlso Not .AuthCapability.MaxEntry.Length = 0 Then
                If .AuthCapability.MaxEntry = "0" Then
                ElseIf Integer.TryParse(.AuthCapability.MaxEntry, sampleMaxEntry) = False Then
                Else
                    GoTo E1
                End If
            End If
            sampleMaxEntry = 0
E1:         If sampleMaxEntry <= intMaxEntry AndAlso intMaxEntry > 0 AndAlso sampleMaxEntry > 0 Then
                Return True
            End If
            assignedAuthUser = .AuthSetting.AuthMode.AssignedAuthUser

            Select Case .AuthSetting.SimpleAuthenticateMode
                Case CAuthSetting.EAuthModeSimple.K1
                    ' K1 counts users and tracks together and also fails when either alone reaches
                    ' the limit. Example: limit 100 with 40 users and 30 tracks gives 70, within
                    ' the limit, so it passes; with a limit of 0 from an unparsable value, 0 >= 0
                    ' makes it fail even with no users.
                    If .UserCollection.Count + .TrackCollection.Count > intMaxEntry Then
                        Return False
                    End If
                    If .UserCollection.Count >= intMaxEntry OrElse .TrackCollection.Count >= intMaxEntry Then
                        Return False
                    End If
                Case CAuthSetting.EAuthModeSimple.K2
                    If .UserCollection.Count > intMaxEntry Then
                        Return False
                    End If
                Case CAuthSetting.EAuthModeSimple.C1, CAuthSetting.EAuthModeSimple.C2
                    If .TrackCollection.Count > intMaxEntry Then
                        Return False
                    End If
            End Select
        End With

        Return True
    End Function

    ''' <summary>
    ''' Same rules as CheckAsingedUserCount, except that the destination's limit comes from
    ''' MaxEntryVLAN; the source side still uses MaxEntry.
    ''' </summary>
    Private Function CheckAsingedUserCountVLAN(ByVal target As CDeviceData) As Boolean
        Dim intMaxEntry As Integer = 0
        Dim assignedAuthUser As String
        Dim sampleMaxEntry As Integer = 0
        If Integer.TryParse(target.Authentication.AuthCapability.MaxEntryVLAN, intMaxEntry) = False Then
            intMaxEntry = 0
        End If

        With Me.m_WizardSetting.SourceDeviceV30B.DeviceDataB02.Authentication
            If Not .AuthCapability.MaxEntry Is Nothing AndAlso Not .AuthCapability.MaxEntry.Length = 0 Then
                If .AuthCapability.MaxEntry = "0" Then
                ElseIf Integer.TryParse(.AuthCapability.MaxEntry, sampleMaxEntry) = False Then
                Else
                    GoTo E1
                End If
            End If
            sampleMaxEntry = 0
E1:         If sampleMaxEntry <= intMaxEntry AndAlso intMaxEntry > 0 AndAlso sampleMaxEntry > 0 Then
                Return True
            End If
            assignedAuthUser = .AuthSetting.AuthMode.AssignedAuthUser

            Select Case .AuthSetting.SimpleAuthenticateMode
                Case CAuthSetting.EAuthModeSimple.K1
                    If .UserCollection.Count + .TrackCollection.Count > intMaxEntry Then
                        Return False
                    End If
                    If .UserCollection.Count >= intMaxEntry OrElse .TrackCollection.Count >= intMaxEntry Then
                        Return False
                    End If
                Case CAuthSetting.EAuthModeSimple.K2
                    If .UserCollection.Count > intMaxEntry Then
                        Return False
                    End If
                Case CAuthSetting.EAuthModeSimple.C1, CAuthSetting.EAuthModeSimple.C2
                    If .TrackCollection.Count > intMaxEntry Then
                        Return False
                    End If
            End Select
        End With

        Return True
    End Function

    ''' <summary>
    ''' Decides from SourceDeviceV30B's auth settings alone: any of the simple modes C1, C2, K2 or
    ''' K1 gives False; otherwise True only when AuthMode is USER_AND_TRACK and TrackMode is
    ''' NO_TRACK_AUTH.
    ''' </summary>
    Private Function checkCanAuthWriteVLAN(ByVal target As CDeviceData) As Boolean
        If CAuthSetting.EAuthModeSimple.C1.Equals(m_WizardSetting.SourceDeviceV30B.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode) Then
            Return False
        End If
        If CAuthSetting.EAuthModeSimple.C2.Equals(m_WizardSetting.SourceDeviceV30B.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode) Then
            Return False
        End If
        If CAuthSetting.EAuthModeSimple.K2.Equals(m_WizardSetting.SourceDeviceV30B.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode) Then
            Return False
        End If
        If CAuthSetting.EAuthModeSimple.K1.Equals(m_WizardSetting.SourceDeviceV30B.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode) Then

            Return False
        End If
        If CAuthSetting.EAuthMode.USER_AND_TRACK.Equals(m_WizardSetting.SourceDeviceV30B.DeviceDataB02.Authentication.AuthSetting.AuthMode) AndAlso _
        CAuthSetting.ETrackModeSimple.NO_TRACK_AUTH.Equals(m_WizardSetting.SourceDeviceV30B.DeviceDataB02.Authentication.AuthSetting.TrackMode) Then
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' True only when the destination's VLAN simple auth mode is None; UNKNOWN and every other mode
    ''' count as a conflict.
    ''' </summary>
    Private Function checkAuthOKVLAN(ByVal target As CDeviceData) As Boolean
        If CAuthSetting.EAuthModeSimple.None = target.Authentication.AuthSettingVLAN.SimpleAuthenticateMode Then
            Return True
        End If
        If CAuthSetting.EAuthModeSimple.UNKNOWN = target.Authentication.AuthSettingVLAN.SimpleAuthenticateMode Then
            Return False
        End If
        Return False
    End Function
    ''' <summary>
    ''' True only when the destination's simple auth mode is None; UNKNOWN and every other mode
    ''' count as a conflict.
    ''' </summary>
    Private Function checkAuthOK(ByVal target As CDeviceData) As Boolean
        If CAuthSetting.EAuthModeSimple.None = target.Authentication.AuthSetting.SimpleAuthenticateMode Then
            Return True
        End If
        If CAuthSetting.EAuthModeSimple.UNKNOWN = target.Authentication.AuthSetting.SimpleAuthenticateMode Then
            Return False
        End If
        Return False
    End Function

    ''' <summary>
    ''' True only when AbbrCollection, GroupAbbrCollection and ProgramKeyCollection of the
    ''' destination are all empty; one entry in any of the three gives False.
    ''' </summary>
    Private Function checkAddressOK(ByVal target As CDeviceData) As Boolean
        If target.Address.AbbrCollection.Count <> 0 Then
            Return False
        End If

        If target.Address.GroupAbbrCollection.Count <> 0 Then
            Return False
        End If
        If target.Address.ProgramKeyCollection.Count <> 0 Then
            Return False
        End If
        Return True
    End Function

#End Region

    ''' <summary>
    ''' Raised with result False from the worker thread when a load starts, and with True, the
    ''' status code and messages from updateLoadResult on the UI thread.
    ''' </summary>
    Public Event OnDeviceAccessEvent(ByVal device As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal [result] As Boolean, ByVal status As Integer, ByVal msg As String, ByVal msg2 As String) Implements IWizardPanel.OnDeviceAccessEvent
    ''' <summary>
    ''' Raised with False when a load starts and with True when its result has been handled.
    ''' </summary>
    Public Event OnDeviceLockEvent(ByVal device As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal [result] As Boolean) Implements IWizardPanel.OnDeviceLockEvent

    Public Sub RefreshListView() Implements IWizardPanel.RefreshListView

    End Sub

    Public Sub AddColonMark() Implements IWizardPanel.AddColonMark

        Dim list(0) As Control
        list(0) = Me.lblDeviceList_Acs

        CFormUtility.AddColonMark(list)

    End Sub


    ''' <summary>
    ''' Signature used to queue updateLoadResult onto the UI thread from endLoadFromDeviceCallback.
    ''' </summary>
    Public Delegate Sub updateLoadResultDelegate(ByVal device As CAbstractMfpAccess)

    ''' <summary>The device list's columns: the row's status, then the device's names, network and address.</summary>
    Private Sub initDeviceListView()
        ' SelectStatus is the item text itself, since updateListView adds no subitem for it, so
        ' TypeOfNetwork lands at SubItems(3) when every column is displayed.
        m_ListViewControl = CGuiUtility.InitListView(lstDevice, "SelectStatus", "GroupName", "RegisterName", "TypeOfNetwork", "SysName", "HostAddress", "ModelName")
    End Sub

End Class
End Namespace
