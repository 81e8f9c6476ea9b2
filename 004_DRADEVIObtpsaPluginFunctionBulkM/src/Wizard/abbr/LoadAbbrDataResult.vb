' Reads the abbreviation settings from every selected device in parallel and shows a status row
' for each while it runs. LoadData takes the shared collections and buttons from the hosting
' IWizardMain form. It fills the list with one waiting row per selected entry and starts one
' asynchronous startLoadFromDevice call per host; a host whose NW1 and NW2 entries sit next to
' each other gets one combined call. Workers hand progress and results back through BeginInvoke,
' so updateLoadProgress, updateLoadResult and showLoadError run on the UI thread and set each
' row's text and state icon. Devices read successfully are added to the wizard's DeviceList, and a
' one-second timer watches the row icons; once no row is waiting or in progress, it builds the
' maintenance data and enables the wizard buttons again.
Imports System.Globalization
Imports System.Threading
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Resource.CResourceUtility
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Wizard.common
Imports DRADEVIO.bt.psa.v3.Library.Sdk2Com
Imports DRADEVIO.bt.psa.v2.Library.GUI.ListViewLibrary
Imports DRADEVIO.bt.psa.v3.DataObjectV30B
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v2.Library.AppSetting


Namespace Wizard.abbr
Partial Public Class LoadAbbrDataResult
    Implements IWizardPanel

#Region "Variables"

    ''' <summary>
    ''' 開始
    ''' </summary>
    ''' <remarks></remarks>
    Private Const IMG_INDEX_START As Integer = 0

    ''' <summary>
    ''' 処理中
    ''' </summary>
    ''' <remarks></remarks>
    Private Const IMG_INDEX_PROGRESS As Integer = 1

    ''' <summary>
    ''' 処理成功
    ''' </summary>
    ''' <remarks></remarks>
    Private Const IMG_INDEX_SUCCESS As Integer = 2

    ''' <summary>
    ''' 処理失敗
    ''' </summary>
    ''' <remarks></remarks>
    Private Const IMG_INDEX_ERROR As Integer = 3

    ''' <summary>
    ''' Taken from the hosting form in LoadData; it defines the list view's columns in initListView.
    ''' </summary>
    Private m_DeviceListSetting As CAppGuiSetting
    ''' <summary>
    ''' Taken from the hosting form; its BulkFunctionLogNearFullGoNext flag decides whether a device
    ''' read stops when the audit log is nearly full.
    ''' </summary>
    Private m_AppOption As CAppOption

    ''' <summary>
    ''' Host addresses read with one combined NW1+NW2 call in this run. It is cleared at the start
    ''' of each LoadData, so updateLoadProgress also moves the NW2 row that follows the NW1 row for
    ''' these hosts.
    ''' </summary>
    Private lstVLANBothSupportHostAddress As List(Of String) = New List(Of String)

    ''' <summary>
    ''' Listview for Sorting
    ''' </summary>
    Private m_SortColumn As Integer = -1

    ''' <summary>
    ''' ListViewControl
    ''' </summary>
    Private m_ListViewControl As CListViewControl


#End Region

#Region "Constants"

    'Language
    Private m_strLabelLoadProgress As String = getResource("Info_LoadFromDevice")
    ''' <summary>
    ''' Title shown on the wizard once the timer sees that every row has finished.
    ''' </summary>
    Private m_strLabelShowResult As String = getResource("Info_Result_Reading")
    ''' <summary>
    ''' Initial row text; every row also starts with the IMG_INDEX_START icon.
    ''' </summary>
    Private m_strStatus_0 As String = getResource("Status_Waiting")
    ''' <summary>
    ''' Progress format; its placeholder gets the whole percentage, padded to two characters.
    ''' </summary>
    Private m_strStatus_1 As String = getResource("Status_Progress_Percentage")
    ''' <summary>
    ''' Success format; its two placeholders get the number of abbreviation entries read and the
    ''' device's configured maximum.
    ''' </summary>
    Private m_strStatus_2 As String = getResource("Status_Progress_Reading")
    Private m_strLogNearFullError As String = getResource("LogStatus_NearFull")
    Private m_strLogFullError As String = getResource("LogStatus_Full")
    ''' <summary>
    ''' Shown when a read succeeded but the device reports that abbreviation settings are not
    ''' supported.
    ''' </summary>
    Private m_strStatus_ERROR1 As String = getResource("Status_NotSupport_Address")
    ''' <summary>
    ''' Shown for any other failure, including a worker that threw before returning a result.
    ''' </summary>
    Private m_strStatus_ERROR2 As String = getResource("Status_Error_Connection")

#End Region

#Region "Constructor"

    ''' <summary>
    ''' The panel does nothing until LoadData is called by the hosting wizard form.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        'このコールは、Windows フォーム デザイナで必要です。
        InitializeComponent()
        ' Applied after InitializeComponent so that the fonts of the designer-created controls are
        ' set.
        CUtil.InitFont(Me.Controls)
    End Sub

#End Region

    ''' <summary>
    ''' Folder passed to each CGetAddress worker, taken from the hosting form in LoadData.
    ''' </summary>
    Private m_LogFolder As String

    ''' <summary>
    ''' listView_ColumnClick
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    ''' <summary>The page's device list (its first column the row's own text).</summary>
    Private Sub initListView()
        ' Must run before showDeviceManagementInfoCollection, which reads the display column
        ' definitions from the control created here; the control also handles column sorting.
        m_ListViewControl = common.CDeviceListView.InitListView(ltvDeviceList, m_DeviceListSetting, "Status")
        ' Removing before adding keeps one click handler even when LoadData runs more than once on
        ' the same panel.
        RemoveHandler ltvDeviceList.ColumnClick, AddressOf listView_ColumnClick
        AddHandler ltvDeviceList.ColumnClick, AddressOf listView_ColumnClick
    End Sub

    ''' <summary>
    ''' Sorts the rows by the clicked column. The result handlers later reach the NW2 row by taking
    ''' the row right after a host's NW1 row, so they depend on the rows staying in that order.
    ''' </summary>
    Private Sub listView_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs)
        m_SortColumn = e.Column
        m_ListViewControl.SortColumn(m_SortColumn)
    End Sub

    ''' <summary>
    ''' The hosting wizard's device entries. Their order sets the row order and decides which
    ''' NW1/NW2 pairs are read together.
    ''' </summary>
    Private m_DeviceManagementInfoCollection As CDeviceManagementInfoCollection

    ''' <summary>
    ''' The hosting wizard's list of successfully read devices. It is cleared in LoadData and filled
    ''' only by updateLoadResult.
    ''' </summary>
    Private m_DeviceList As CDeviceList

    Private myNextButton As Button
    Private myBackMutton As Button
    Private myCancelButton As Button

    ''' <summary>
    ''' Format string for the count label; its placeholder gets the number of rows shown.
    ''' </summary>
    Dim listCountLable As String = getResource("Count_Device")

    ''' <summary>
    ''' show device Info and device Access status
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub showDeviceManagementInfoCollection()
        ' Rows are collected first and then added in one AddRange call rather than added one at a
        ' time.
        Dim lstItemsTmp As ArrayList = New ArrayList

        ' Both counters go up together for every selected entry, so each ends up equal to the
        ' number of rows.
        Dim intmanaged As Integer = 0
        Dim InteliminatedDevice As Integer = 0
        ' Only the columns currently set to display are used, in display order, to build the
        ' sub-items of each row.
        Dim columns = Me.m_ListViewControl.ListViewColumnDefineCollection.GetDisplayColumnDefineCollection

        ' The state icon of each row is an index into ImageList1 and follows the IMG_INDEX_*
        ' constants.
        Me.ltvDeviceList.StateImageList = Me.ImageList1

        Me.ltvDeviceList.Items.Clear()
        ' add Items
        For Each deviceInfo As CDeviceManagementInfo In m_DeviceManagementInfoCollection

            ' Unselected entries get no row, so they are never read or counted.
            If deviceInfo.IsSelected1 Then
                InteliminatedDevice += 1
                intmanaged += 1

                'clear item's Sub Items
                Dim lstvewItem = New ListViewItem()
                ' The tag holds the host address; every later handler finds the rows of a device
                ' by comparing this tag.
                lstvewItem.Tag = deviceInfo.HostAddress
                lstvewItem.Text = m_strStatus_0
                lstvewItem.StateImageIndex = IMG_INDEX_START
                ' Sub-items are appended in display-column order. A column with any other name
                ' gets no sub-item for that row.
                For c As Integer = 0 To columns.Count - 1
                    Dim columnName As String = columns.Item(c).ColumnName
                    If columnName = "GroupName" Then
                        lstvewItem.SubItems.Add(deviceInfo.GroupName)
                    ElseIf columnName = "RegisterName" Then
                        lstvewItem.SubItems.Add(deviceInfo.RegisterName)
                    ElseIf columnName = "TypeOfNetwork" Then
                        lstvewItem.SubItems.Add(deviceInfo.TypeOfNetwork)
                    ElseIf columnName = "SysName" Then
                        lstvewItem.SubItems.Add(deviceInfo.SysName)
                    ElseIf columnName = "HostAddress" Then
                        lstvewItem.SubItems.Add(deviceInfo.HostAddress)
                    ElseIf columnName = "ModelName" Then
                        lstvewItem.SubItems.Add(deviceInfo.ModelName)
                    End If
                Next
                lstItemsTmp.Add(lstvewItem)
            End If
        Next

        ' With no selected entries the upper bound is -1, which gives an empty array, and AddRange
        ' adds nothing.
        Dim ltvItems(lstItemsTmp.Count - 1) As ListViewItem
        For i As Integer = 0 To lstItemsTmp.Count - 1
            ltvItems(i) = CType(lstItemsTmp(i), ListViewItem)
        Next

        Me.ltvDeviceList.Items.AddRange(ltvItems)

        ' Example: three selected entries give the count label formatted with 3.
        Me.lblListCount.Text = String.Format(Me.listCountLable, intmanaged)

        ' LoadData disables this button again right after this call, so during a load only the
        ' timer's final check leaves it enabled.
        If InteliminatedDevice > 0 Then
            Me.myNextButton.Enabled = True
        Else
            Me.myNextButton.Enabled = False
        End If

    End Sub

#Region "Interface IWizardPanel"

    ''' <summary>
    ''' インターフェースIWizardPanel_OnChangeDeviceManagementInfoの宣言
    ''' </summary>
    Public Event OnChangeDeviceManagementInfo(ByVal _DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) Implements IWizardPanel.OnChangeDeviceManagementInfo

    ''' <summary>
    ''' インターフェースIWizardPanel_OnDeviceAccessEventEventHandlerの宣言
    ''' </summary>
    Public Event OnDeviceAccessEvent(ByVal _DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _isExecute As Boolean, ByVal ErrorCode As Integer, ByVal _strErrorMsgH As String, ByVal _strErrorMsgL As String) Implements IWizardPanel.OnDeviceAccessEvent

    ''' <summary>
    ''' インターフェースIWizardPanel_OnDeviceLockEventEventHandlerの宣言
    ''' </summary>
    Public Event OnDeviceLockEvent(ByVal _DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal eValue As Boolean) Implements IWizardPanel.OnDeviceLockEvent

    ''' <summary>
    ''' Must be called once the panel is hosted in a form that implements IWizardMain, because every
    ''' shared object is read by casting ParentForm.
    ''' </summary>
    Public Sub LoadData() Implements IWizardPanel.LoadData
        ' Resets the record of combined-read hosts so that progress mirroring uses only this run's
        ' pairs.
        lstVLANBothSupportHostAddress.Clear()
        Resource.CResourceUtility.SetResource(Me, Me.ToolTip1, Nothing)
        m_DeviceManagementInfoCollection = CType(Me.ParentForm, IWizardMain).DeviceManagementInfoCollection
        m_DeviceList = CType(Me.ParentForm, IWizardMain).DeviceList
        ' Clears the shared list before any worker starts, so it holds only the devices read
        ' successfully in this run.
        m_DeviceList.Clear()
        Me.myNextButton = CType(Me.ParentForm, IWizardMain).WizrardNextButton
        Me.myBackMutton = CType(Me.ParentForm, IWizardMain).WizrardBackButton
        Me.myCancelButton = CType(Me.ParentForm, IWizardMain).WizrardCancelButton
        Me.m_AppOption = CType(Me.ParentForm, IWizardMain).AppOption
        Me.m_DeviceListSetting = CType(Me.ParentForm, IWizardMain).DeviceListSetting
        Me.m_LogFolder = CType(Me.ParentForm, IWizardMain).LogFolder

        ' Tooltip for the Next button of the hosting wizard, set each time the panel loads.
        CType(Me.ParentForm, IWizardMain).ControlToolTip.SetToolTip(Me.myNextButton, Resource.CResourceUtility.getResource("Info_Next_BulkMaintenance"))

        ' initListView must come before showDeviceManagementInfoCollection, which needs
        ' m_ListViewControl.
        initListView()

        showDeviceManagementInfoCollection()

        ' All three wizard buttons stay disabled while devices are read; only ObserverTimer_Tick
        ' enables them again.
        Me.myNextButton.Enabled = False
        Me.myBackMutton.Enabled = False
        Me.myCancelButton.Enabled = False

        Dim currentCulture As New CultureInfo(CultureInfo.CurrentUICulture.Name)
        Try
            ' The UI culture is stored so that each worker thread can use it in
            ' startLoadFromDevice.
            Me.culture = currentCulture
        Catch ex As Exception
            'ignore Exception,if the System.Globalization.CultureInfo object cannot be created,still keep Default settings
        End Try

        ' One delegate instance serves every asynchronous call; it is also passed as the state
        ' object so that the callback can call EndInvoke on it.
        Dim _mfpAccessAsyncDelegate As New MfpAccessAsyncDelegate(AddressOf Me.startLoadFromDevice)
        ' Lets the form handle pending messages, such as painting the newly filled list, before
        ' the workers start.
        Windows.Forms.Application.DoEvents()
        ' Checks every second whether all rows have finished; ObserverTimer_Tick stops the timer
        ' once they have.
        Me.ObserverTimer.Interval = 1000
        ' Removing before adding keeps one tick handler across repeated LoadData calls.
        RemoveHandler ObserverTimer.Tick, AddressOf Me.ObserverTimer_Tick
        AddHandler ObserverTimer.Tick, AddressOf Me.ObserverTimer_Tick
        Me.ObserverTimer.Start()

        ' Declared outside the loop, so its value carries over from one iteration to the next.
        Dim operation As CDevice.VLANCase
        For i As Integer = 0 To Me.m_DeviceManagementInfoCollection.Count - 1

            If Me.m_DeviceManagementInfoCollection.Item(i).IsSelected1 Then

                ' Example: with entries [A NW1, A NW2, B NW2], all selected, host A gets one BOTH
                ' call and the loop skips A NW2, while B gets a Positve call. If A NW2 were not
                ' selected, A NW1 would be read alone as Negative.
                If Me.m_DeviceManagementInfoCollection.Item(i).TypeOfNetwork = "NW1" AndAlso i <> (Me.m_DeviceManagementInfoCollection.Count - 1) Then
                    ' Pairing needs the NW2 entry right after the NW1 entry with the same host
                    ' address; any other order reads each entry separately.
                    If Me.m_DeviceManagementInfoCollection.Item(i + 1).TypeOfNetwork = "NW2" AndAlso Me.m_DeviceManagementInfoCollection.Item(i).HostAddress.Equals(Me.m_DeviceManagementInfoCollection.Item(i + 1).HostAddress) Then
                        If Me.m_DeviceManagementInfoCollection.Item(i + 1).IsSelected1 Then
                            'NW1とNW2両方ともServerが対応している端末の場合
                            lstVLANBothSupportHostAddress.Add(Me.m_DeviceManagementInfoCollection.Item(i).HostAddress)
                            operation = CDevice.VLANCase.BOTH 'NW1,NW2
                            ' Starts the combined read without waiting; endLoadFromDeviceCallback
                            ' runs when the worker returns.
                            _mfpAccessAsyncDelegate.BeginInvoke(Me.m_DeviceManagementInfoCollection.Item(i), operation, New AsyncCallback(AddressOf Me.endLoadFromDeviceCallback), _mfpAccessAsyncDelegate)
                            ' Changing the loop variable in a VB For loop skips the NW2 entry,
                            ' which the BOTH call already covers.
                            i += 1
                            Continue For
                        Else
                            operation = CDevice.VLANCase.Negative
                        End If
                    Else
                        operation = CDevice.VLANCase.Negative
                    End If
                ElseIf Me.m_DeviceManagementInfoCollection.Item(i).TypeOfNetwork = "NW1" Then
                    ' An NW1 entry in the last position can have no following NW2 entry, so it is
                    ' read on its own.
                    operation = CDevice.VLANCase.Negative
                ElseIf Me.m_DeviceManagementInfoCollection.Item(i).TypeOfNetwork = "NW2" Then
                    operation = CDevice.VLANCase.Positve 'Nw2
                ElseIf Me.m_DeviceManagementInfoCollection.Item(i).TypeOfNetwork = "-" Then
                    operation = CDevice.VLANCase.VLANfalse 'Nospport
                End If
                ' Every other selected entry gets its own asynchronous read with the case chosen
                ' above.
                _mfpAccessAsyncDelegate.BeginInvoke(Me.m_DeviceManagementInfoCollection.Item(i), operation, New AsyncCallback(AddressOf Me.endLoadFromDeviceCallback), _mfpAccessAsyncDelegate)
            End If

        Next

    End Sub

    ''' <summary>
    ''' 端末に設定値を読み込みに行く同期エンドの場合、出力用パラメタ他
    ''' </summary>
    ''' <remarks>非同期デリゲート用メソッド</remarks>
    Public Delegate Function MfpAccessAsyncDelegate(ByVal _DeviceInfo As CDeviceManagementInfo, ByVal _eTypeOfOperation As CDevice.VLANCase) As CAbstractMfpAccess

    ''' <summary>
    ''' 端末に設定値を読み込みに行く非同期処理
    ''' </summary>
    ''' <param name="_DeviceInfo">
    ''' </param>
    ''' <returns>
    ''' </returns>
    ''' <remarks></remarks>
    Private Function startLoadFromDevice(ByVal _DeviceInfo As CDeviceManagementInfo, ByVal _eTypeOfOperation As CDevice.VLANCase) As CAbstractMfpAccess

        ' Stays Nothing if the worker cannot be created, so the callback has nothing to pass on.
        Dim wk As CAbstractMfpAccess = Nothing
        Try
            ' Runs on a worker thread, so the stored culture is set here to give the worker the
            ' same UI language as the form.
            Thread.CurrentThread.CurrentUICulture = culture
            wk = New DRADEVIO.bt.psa.v3.Library.Sdk2Com.CGetAddress(Me.m_LogFolder, _eTypeOfOperation)


            wk.HostAddress = _DeviceInfo.HostAddress
            wk.AdminPassword = _DeviceInfo.AdminInfo.Password
            wk.RegisteredMfpName = _DeviceInfo.RegisterName
            wk.TargetDevice.HostAddress = _DeviceInfo.HostAddress
            wk.OapUserName = _DeviceInfo.OpenApiInfo.OpenApiUserName
            wk.OapPassword = _DeviceInfo.OpenApiInfo.OpenApiPassword
            ' The worker stops on a nearly full audit log only when the option to go on in that
            ' case is off.
            wk.AbortWithAuditLogNearFull = (m_AppOption.BulkFunctionLogNearFullGoNext = False)

            wk.TypeOfOperation = _eTypeOfOperation

            ' Progress is reported on the worker thread; MfpAccess_OnProgress hands it to the UI
            ' thread.
            AddHandler wk.OnProgressEvent, AddressOf Me.MfpAccess_OnProgress

            ' These two events are raised on the worker thread, before Execute, with False for the
            ' lock and the access flag; their handlers run on that thread.
            RaiseEvent OnDeviceLockEvent(_DeviceInfo, False)
            ' end wait control
            RaiseEvent OnDeviceAccessEvent(_DeviceInfo, False, 0, "", "")

            ' start coom
            wk.Execute()

        Catch ex As Exception
            ' The rows of this host are shown as failed and no result is passed on.
            wk = Nothing
            ' BeginInvoke moves the error display to the UI thread, which owns the list view.
            Me.BeginInvoke(New showLoadErrorDelegate(AddressOf Me.showLoadError), New Object() {_DeviceInfo})
        End Try

        ' Returns Nothing after any exception, and endLoadFromDeviceCallback then skips the result
        ' update.
        Return wk

    End Function

    ''' <summary>
    ''' 端末に設定値を読み込みに行く非同期処理の終了処理
    ''' </summary>
    ''' <param name="ar">
    ''' </param>
    ''' <remarks>非同期デリゲート用メソッド</remarks>
    Private Sub endLoadFromDeviceCallback(ByVal ar As IAsyncResult)

        Try
            ' AsyncState is the delegate that LoadData passed as the last BeginInvoke argument;
            ' EndInvoke must be called on that same instance.
            Dim _MfpAccessAsyncDelegate As MfpAccessAsyncDelegate = CType(ar.AsyncState, MfpAccessAsyncDelegate)
            ' Collects the value returned by startLoadFromDevice; any exception raised here is
            ' swallowed by the empty Catch below.
            Dim device As CAbstractMfpAccess = _MfpAccessAsyncDelegate.EndInvoke(ar)
            Dim _UpdateLoadResultDelegate As New updateLoadResultDelegate(AddressOf Me.updateLoadResult)
            If device IsNot Nothing Then
                ' The list view may only be changed on its own thread, so the update is queued
                ' there.
                Me.BeginInvoke(_UpdateLoadResultDelegate, New Object() {device}) '自分のスレッドで処理
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Returns the first entry, in collection order, whose host address matches, or Nothing if none
    ''' does.
    ''' </summary>
    Private Function getManagementInfobyHostAddress(ByVal hostAddress As String) As CDeviceManagementInfo
        ' device management info collection for work
        For Each _Device As CDeviceManagementInfo In Me.m_DeviceManagementInfoCollection
            ' Compares the addresses exactly and with case sensitivity.
            If hostAddress.Equals(_Device.HostAddress) Then
                Return _Device
            End If
        Next
        Return Nothing
    End Function

    Public Delegate Sub updateLoadResultDelegate(ByVal device As CAbstractMfpAccess)

    Private Delegate Sub showLoadErrorDelegate(ByVal _DeviceInfo As CDeviceManagementInfo)

    ''' <summary>
    ''' Shows the rows of a device whose access could not be completed as failed.
    ''' </summary>
    Private Sub showLoadError(ByVal _DeviceInfo As CDeviceManagementInfo)
        ' Marks every row with this host's tag, so both rows of a combined read show the failure.
        For Each listViewItem As ListViewItem In ltvDeviceList.Items
            If _DeviceInfo.HostAddress.Equals(Convert.ToString(listViewItem.Tag)) Then
                listViewItem.Text = m_strStatus_ERROR2
                listViewItem.StateImageIndex = IMG_INDEX_ERROR
            End If
        Next
        ' Reports the failure with error code -4 and the connection-error text, then releases the
        ' device lock.
        RaiseEvent OnDeviceAccessEvent(_DeviceInfo, True, -4, m_strStatus_ERROR2, "")
        RaiseEvent OnDeviceLockEvent(_DeviceInfo, True)
    End Sub

    'MAP用ログレベル 20140205 Start
    ''' <summary>
    ''' 端末に設定値を読み込みに行く同期エンドの場合の処理（画面を更新する等）
    ''' </summary>
    ''' <param name="_AbstractMfpAccess">
    ''' </param>
    ''' <remarks>非同期デリゲート用メソッド</remarks>
    Private Sub updateLoadResult(ByVal _AbstractMfpAccess As CAbstractMfpAccess)

        ' Runs on the UI thread, queued by endLoadFromDeviceCallback, once for each worker that
        ' returned a result.
        Dim hostAddress As String = _AbstractMfpAccess.HostAddress
        ' Result covers the NW1 or non-VLAN read, and ResultVLAN covers the NW2 read. Which one
        ' decides a row depends on the operation case.
        Dim result As Boolean = _AbstractMfpAccess.Result

        'NW1のVLAN
        Dim resultVlan = _AbstractMfpAccess.ResultVLAN
        Dim bErrorByNotSupportAddres As Boolean = False
        Dim errorCode As Integer = 0

        ' For a host with both entries the first match is the one earlier in the collection; for a
        ' Positve read it is replaced below by the NW2 entry.
        Dim _DeviceInfo As CDeviceManagementInfo = Me.getManagementInfobyHostAddress(hostAddress)
        If _AbstractMfpAccess.TypeOfOperation = CDevice.VLANCase.Positve Then
            For Each _Device As CDeviceManagementInfo In Me.m_DeviceManagementInfoCollection
                If hostAddress.Equals(_Device.HostAddress) AndAlso _Device.TypeOfNetwork = "NW2" Then
                    _DeviceInfo = _Device
                    Exit For
                End If
            Next
        End If

        'SC-0083 2014/08/28 start
        '並び替えを行うために 追加
        Dim listViewItem As ListViewItem '追加
        ' READ結果をDcCollectionにAddする
        If result Then

            ' Even after a successful read, a device whose abbreviation configuration reports no
            ' support is treated as failed.
            If Convert.ToBoolean(_AbstractMfpAccess.TargetDevice.DeviceDataB02.Address.AbbrConfiguration.Support) Then
                ' The read data is copied into DeviceData and DeviceDataB01 before the device is
                ' added to the shared list.
                _AbstractMfpAccess.TargetDevice.DeviceData = _AbstractMfpAccess.TargetDevice.DeviceDataB02.Copy()
                _AbstractMfpAccess.TargetDevice.DeviceDataB01 = _AbstractMfpAccess.TargetDevice.DeviceDataB02.Copy()
                _AbstractMfpAccess.TargetDevice.TypeOfOperation = _AbstractMfpAccess.TypeOfOperation
                Me.m_DeviceList.Add(_AbstractMfpAccess.TargetDevice)
            Else
                ' The not-supported case makes every row of this host fail, including the VLAN
                ' row, and is reported with code 80.
                bErrorByNotSupportAddres = True
                result = False
                resultVlan = False
                errorCode = 80
            End If
        Else
            ' A failed read is reported with code -4, the same code showLoadError uses.
            errorCode = -4
            'SC-0083 2014/08/28 end
        End If

        'SC-0083 2014/08/28 start
        'DeviceAccessイベントで ステータスを返す
        If result Then
            ' On success the device is reported as done and unlocked, and its management entry is
            ' reported as changed.
            RaiseEvent OnDeviceAccessEvent(_DeviceInfo, True, errorCode, "", "")
            RaiseEvent OnDeviceLockEvent(_DeviceInfo, True)
            RaiseEvent OnChangeDeviceManagementInfo(_DeviceInfo)

        Else
            'システムエラー
            'ListView表示更新
            RaiseEvent OnDeviceAccessEvent(_DeviceInfo, True, errorCode, m_strStatus_ERROR2, "")
            ' On failure the connection-error text goes out with the error code (80 or -4), and
            ' the device is unlocked.
            RaiseEvent OnDeviceLockEvent(_DeviceInfo, True)
        End If
        'SC-0083 2014/08/28 end

        For i = 0 To ltvDeviceList.Items.Count - 1
            ' Rows are matched by tag, and the index is moved on by hand in the BOTH case, so this
            ' loop uses an index rather than For Each.
            listViewItem = ltvDeviceList.Items.Item(i)
            If hostAddress.Equals(Convert.ToString(listViewItem.Tag)) Then
                ' In these cases the first matching row shows the NW1 or non-VLAN outcome, based
                ' on Result and the non-VLAN abbreviation count.
                If _AbstractMfpAccess.TypeOfOperation = CDevice.VLANCase.VLANfalse Or _AbstractMfpAccess.TypeOfOperation = CDevice.VLANCase.Negative Or _AbstractMfpAccess.TypeOfOperation = CDevice.VLANCase.BOTH Then
                    If result = True Then
                        ' A nearly full log still counts as success and keeps the success icon;
                        ' otherwise the row shows the entry count against the configured maximum.
                        If "NearFull".Equals(_AbstractMfpAccess.LogStatusString) Then
                            listViewItem.Text = m_strLogNearFullError
                            listViewItem.StateImageIndex = IMG_INDEX_SUCCESS
                        Else
                            'SC-0097 2014/01/07 start
                            listViewItem.Text = String.Format(m_strStatus_2, _AbstractMfpAccess.TargetDevice.DeviceDataB02.Address.AbbrCollection.Count, _AbstractMfpAccess.TargetDevice.DeviceDataB02.Address.AbbrConfiguration.MaxValue)
                            listViewItem.StateImageIndex = IMG_INDEX_SUCCESS
                            'SC-0097 2014/01/07 end
                        End If
                    Else
                        ' Failure text order: not supported first, then a full or nearly full log,
                        ' then the general connection error.
                        listViewItem.StateImageIndex = IMG_INDEX_ERROR
                        If bErrorByNotSupportAddres Then
                            listViewItem.Text = m_strStatus_ERROR1
                        ElseIf "Full".Equals(_AbstractMfpAccess.LogStatusString) OrElse "NearFull".Equals(_AbstractMfpAccess.LogStatusString) Then
                            listViewItem.Text = m_strLogFullError
                        Else
                            listViewItem.Text = m_strStatus_ERROR2
                        End If
                    End If
                ElseIf _AbstractMfpAccess.TypeOfOperation = CDevice.VLANCase.Positve Then
                    ' A NW2-only read is judged by ResultVLAN and counts the VLAN abbreviation
                    ' entries.
                    If resultVlan = True Then
                        If "NearFull".Equals(_AbstractMfpAccess.LogStatusString) Then
                            listViewItem.Text = m_strLogNearFullError
                            listViewItem.StateImageIndex = IMG_INDEX_SUCCESS
                        Else
                            'SC-0097 2014/01/07 start
                            listViewItem.Text = String.Format(m_strStatus_2, _AbstractMfpAccess.TargetDevice.DeviceDataB02.Address.AbbrCollectionVLAN.Count, _AbstractMfpAccess.TargetDevice.DeviceDataB02.Address.AbbrConfiguration.MaxValue)
                            listViewItem.StateImageIndex = IMG_INDEX_SUCCESS
                            'SC-0097 2014/01/07 end
                        End If
                    Else
                        listViewItem.StateImageIndex = IMG_INDEX_ERROR
                        If bErrorByNotSupportAddres Then
                            listViewItem.Text = m_strStatus_ERROR1
                        ElseIf "Full".Equals(_AbstractMfpAccess.LogStatusString) OrElse "NearFull".Equals(_AbstractMfpAccess.LogStatusString) Then
                            listViewItem.Text = m_strLogFullError
                        Else
                            listViewItem.Text = m_strStatus_ERROR2
                        End If
                    End If
                End If
                ' For a combined read the NW2 outcome goes to the row right after the NW1 row.
                If (_AbstractMfpAccess.TypeOfOperation = CDevice.VLANCase.BOTH) Then
                    ' Relies on the NW2 row being the next row in the list, as it is when rows are
                    ' built in collection order.
                    listViewItem = ltvDeviceList.Items.Item(i + 1)
                    ' Skips the NW2 row so the next pass of the loop does not test it again as a
                    ' new match.
                    i = i + 1
                    If resultVlan = True Then
                        If "NearFull".Equals(_AbstractMfpAccess.LogStatusString) Then
                            listViewItem.Text = m_strLogNearFullError
                            listViewItem.StateImageIndex = IMG_INDEX_SUCCESS
                        Else
                            'SC-0097 2014/01/07 start
                            listViewItem.Text = String.Format(m_strStatus_2, _AbstractMfpAccess.TargetDevice.DeviceDataB02.Address.AbbrCollectionVLAN.Count, _AbstractMfpAccess.TargetDevice.DeviceDataB02.Address.AbbrConfiguration.MaxValue)
                            listViewItem.StateImageIndex = IMG_INDEX_SUCCESS
                            'SC-0097 2014/01/07 end
                        End If
                    Else
                        listViewItem.StateImageIndex = IMG_INDEX_ERROR
                        If bErrorByNotSupportAddres Then
                            listViewItem.Text = m_strStatus_ERROR1
                        ElseIf "Full".Equals(_AbstractMfpAccess.LogStatusString) OrElse "NearFull".Equals(_AbstractMfpAccess.LogStatusString) Then
                            listViewItem.Text = m_strLogFullError
                        Else
                            listViewItem.Text = m_strStatus_ERROR2
                        End If
                    End If
                End If
            End If
        Next

    End Sub
    'MAP用ログレベル 20140205 End


#Region "Device Access"
    ''' <summary>
    ''' submit progress on wizard panel
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub MfpAccess_OnProgress(ByVal hostAddress As String, ByVal progressValue As Double)

        ' Runs on the worker thread, so the row update is queued onto the UI thread with
        ' BeginInvoke.
        Dim _UpdateLoadProgressDelegate As New updateLoadProgressDelegate(AddressOf Me.updateLoadProgress)
        Me.BeginInvoke(_UpdateLoadProgressDelegate, New Object() {hostAddress, progressValue}) '自分のスレッドで処理

    End Sub

    ''' <summary>
    ''' メッセージ等を各デバイスの行に設定する。
    ''' </summary>
    ''' <param name="hostAddress"></param>
    ''' <param name="progressValue"></param>
    ''' <remarks>非同期デリゲート用メソッド</remarks>
    Public Delegate Sub updateLoadProgressDelegate(ByVal hostAddress As String, ByVal progressValue As Double)

    ''' <summary>
    ''' Example: a progress value of 7.6 is formatted as "8" and padded to " 8" before it goes into
    ''' the progress text.
    ''' </summary>
    Private Sub updateLoadProgress(ByVal hostAddress As String, ByVal progressValue As Double)

        For Each listViewItem As ListViewItem In ltvDeviceList.Items

            If hostAddress.Equals(Convert.ToString(listViewItem.Tag)) Then

                listViewItem.Text = String.Format(m_strStatus_1, progressValue.ToString("0").PadLeft(2))
                ' The progress icon keeps the timer waiting until a result or error replaces it.
                listViewItem.StateImageIndex = IMG_INDEX_PROGRESS

                ' When this run has any combined reads, the handler stops at the first row for the
                ' host, and the NW2 row after it is updated too if the host made a combined read;
                ' when it has none, every row with the host's tag is updated.
                If (lstVLANBothSupportHostAddress.Count > 0) Then

                    If (lstVLANBothSupportHostAddress.Contains(hostAddress)) Then
                        ltvDeviceList.Items.Item(listViewItem.Index + 1).Text = String.Format(m_strStatus_1, progressValue.ToString("0").PadLeft(2))
                        ltvDeviceList.Items.Item(listViewItem.Index + 1).StateImageIndex = IMG_INDEX_PROGRESS
                    End If

                    Return

                End If

            End If

        Next

    End Sub
#End Region
#End Region


    ''' <summary>
    ''' ローカライズのため、システムカルチャを保持する
    ''' </summary>
    ''' <remarks></remarks>
    Private culture As CultureInfo


    ''' <summary>
    ''' Fires every second on the UI thread and does nothing until every row has left the waiting
    ''' and progress states.
    ''' </summary>
    Private Sub ObserverTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs)

        If Me.IsLoadProcessAllEnd Then
            ' The timer is stopped first so that the completion steps run once per load.
            Me.ObserverTimer.Stop()

            ' The maintenance data is built from the wizard's entries and the devices read
            ' successfully, and handed to the hosting form.
            CType(Me.ParentForm, IWizardMain).MaintenanceDevice = CMaintenanceDataUtility.GetMaintenanceData(Me.m_DeviceManagementInfoCollection, Me.m_DeviceList)

            CType(Me.ParentForm, IWizardMain).TitleLabel.Text = m_strLabelShowResult

            ' Next stays disabled when every row failed, including the case of no rows at all.
            If IsLoadResultAllError() Then
                Me.myNextButton.Enabled = False
            Else
                Me.myNextButton.Enabled = True
            End If

            Me.myBackMutton.Enabled = True
            Me.myCancelButton.Enabled = True

            Windows.Forms.Application.DoEvents()
        End If

    End Sub

    ''' <summary>
    ''' Returns True when no row still has the start or progress icon, and also when the list is
    ''' empty.
    ''' </summary>
    Private Function IsLoadProcessAllEnd() As Boolean

        For Each listViewItem As ListViewItem In ltvDeviceList.Items
            If listViewItem.StateImageIndex = IMG_INDEX_PROGRESS Then
                Return False
            ElseIf listViewItem.StateImageIndex = IMG_INDEX_START Then
                Return False
            End If
        Next

        Return True

    End Function

    ''' <summary>
    ''' Returns True when every row has the error icon, and also when the list is empty.
    ''' </summary>
    Private Function IsLoadResultAllError() As Boolean

        For Each listViewItem As ListViewItem In ltvDeviceList.Items
            If listViewItem.StateImageIndex <> IMG_INDEX_ERROR Then
                Return False
            End If
        Next

        Return True

    End Function

End Class
End Namespace
