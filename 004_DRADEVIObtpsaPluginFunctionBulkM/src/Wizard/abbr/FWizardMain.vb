' Drives a multi-page wizard for bulk maintenance of abbreviated data across several devices,
' using one reused UserControl panel per page held in a list beside its title list. When the form
' loads, every device whose SysObjectId counts as VLAN-supported is probed on a worker thread.
' When the last answer arrives, the shared device collection is rebuilt with one row per network
' type. Only then is the first page enabled and loaded. The Next, Back, Cancel and Closing
' handlers move the page index, end with a DialogResult, and raise lock-release events for
' selected devices; panel lock, access and change events are re-raised to the form's own
' subscribers.
Imports System.Collections.Specialized
Imports DRADEVIO.bt.psa.v2.Library.GUI.ListViewLibrary
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib.Data
Imports System.IO
Imports DRADEVIO.bt.psa.v2.Library.AppSetting
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Resource
Imports System.Threading
Imports System.ComponentModel
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v3.DataObjectV30B
Imports DRADEVIO.bt.psa.v3.Library.Sdk2Com
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.MaintenanceData
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Wizard.common
Namespace Wizard.abbr
Partial Public Class FWizardMain
    Implements IWizardMain


#Region "定義"
    ''' <summary>
    ''' Same signature as startLoadFromDevice, so VLANWork can run that method through BeginInvoke.
    ''' The delegate travels as AsyncState so the callback can call EndInvoke on it.
    ''' </summary>
    Public Delegate Function MfpAccessAsyncDelegate(ByVal _DeviceInfo As CDeviceManagementInfo) As CAbstractMfpAccess
#End Region


#Region "メンバー変数"
    ' Panel集中オブジェクト
    Private m_PanelList As IWizardPanelCollection

    ''' <summary>
    ''' Kept parallel to m_PanelList: both are filled in the same order by initPanelList and both
    ''' are indexed by m_CurrentPage.
    ''' </summary>
    Private m_TitleList As StringCollection

    ' 表示中のPanelは?
    Private m_CurrentPage As Integer = 0

    '機器管理用
    Private m_DeviceManagementInfoCollection As CDeviceManagementInfoCollection

    '対象デバイス
    Private m_DeviceList As New CDeviceList
    ''' <summary>
    ''' Both objects exist from construction, so the DeviceList and MaintenanceDevice getters never
    ''' return Nothing unless a caller sets them to it.
    ''' </summary>
    Private m_MaintenanceDevice As New CMaintenanceDevice

    ''' <summary>処理結果フォルダパス</summary>
    Private m_LogFolder As String

    ''' <summary>デバイスリスト設定を保持するXMLファイルのパス</summary>
    Private m_DeviceListSettingPath As String

    ''' <summary>デバイスリスト設定を一時的に保持するデータ構造</summary>
    Private m_DeviceListWidth As New Hashtable

    ''' <summary>処理終了時に処理継続を行うか否かを表すフラグ</summary>
    Private m_ContinueFlag As Boolean = False

    ''' <summary>処理継続時に再開するページインデックス</summary>
    Private m_ContinueStartPageIndex As Integer

    ''' <summary>
    ''' Only stored and handed back through AppOption; nothing in this class reads it.
    ''' </summary>
    Private m_AppOption As CAppOption

    ''' <summary>
    ''' Only stored and handed back through IncludePKIDevice.
    ''' </summary>
    Private m_IncludePKIDevice As Boolean = False

    ''' <summary>
    ''' Probes started by VLANWork. The completion callback compares this count with the received
    ''' count and sets it back to 0 after the rebuild, and showPanel treats a value above 0 on the
    ''' first page as "answers still pending".
    ''' </summary>
    Private m_nRequestSentCount As Integer = 0
    ''' <summary>
    ''' Raised on the UI thread by the callback, once per probe; the rebuild runs only when it
    ''' equals m_nRequestSentCount.
    ''' </summary>
    Private m_nRequestReceivedCount As Integer = 0
    ''' <summary>
    ''' Host addresses reported as VLAN-enabled by the probes, appended from the worker threads that
    ''' run startLoadFromDevice; the rebuild checks membership with Contains.
    ''' </summary>
    Public VLANEnabledDeviceList2 As New List(Of String)
    ''' <summary>
    ''' Written by each probe with a fresh CultureInfo, which is then set as the running thread's UI
    ''' culture.
    ''' </summary>
    Private culture As System.Globalization.CultureInfo

    Private m_VLANDeviceList As New List(Of String)

#End Region

#Region "　初期化処理"

    ''' <summary>
    ''' InitCulture runs before InitializeComponent, so the culture is in place before the designer
    ''' code builds the controls.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        CUtil.InitCulture(Me)

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()
        ' The Cancel button (CancelButton gives it DialogResult.Cancel) asks first: under Mono, setting a modal form's
        ' DialogResult raises its closing, which would ask again before the click.
        btnCancel.DialogResult = DialogResult.None

    End Sub


    ''' <summary>
    ''' DeviceManagementInfoCollection must be set before the form loads: updateVLANData loops over
    ''' it at once. The probes run on worker threads, and their callbacks are posted back to this
    ''' thread, so they are handled only after this handler has also built and shown the first
    ''' panel.
    ''' </summary>
    Private Sub FWizardMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' フォーム共通のスタイルの設定を行う
        CUtil.InitFormStyle(Me)
        ' Launches the VLAN probes and clears result status and selection on every device, before
        ' any panel exists.
        updateVLANData()

        ''処理結果フォルダパスの取得
        m_LogFolder = CMaintenanceDataUtility.GetLogFolder()

        ' Help file setting
        hlpWizardBase.HelpNamespace = Application.StartupPath & "\plugins\PSDA\runtime\Help\AdminToolHelp.chm"

        ' デバイスリストの列幅指定
        m_DeviceListWidth("GroupName") = 80
        ' These widths override whatever the stored list setting says each time DeviceListSetting
        ' is read.
        m_DeviceListWidth("RegisterName") = 120
        m_DeviceListWidth("TypeOfNetwork") = 120
        m_DeviceListWidth("SysName") = 60
        m_DeviceListWidth("HostAddress") = 80
        m_DeviceListWidth("ModelName") = 120

        ' リソース設定
        CResourceUtility.SetResource(Me, ttpWizardBase)

        ' パネル一覧の初期化
        initPanelList()

        ' パネル表示
        showPanel()
    End Sub


    '''<summary>パネル一覧の初期化を行う</summary>
    Private Sub initPanelList()
        ' 生成
        m_PanelList = New IWizardPanelCollection
        m_TitleList = New StringCollection
        ' 追加
        m_PanelList.Add(New SelectDevice())
        m_TitleList.Add(CResourceUtility.getResource("Do_SelectDevice_AbbrMaintenance"))
        'PAGE2
        m_PanelList.Add(New LoadAbbrDataResult())
        m_TitleList.Add(CResourceUtility.getResource("Info_LoadFromDevice"))
        ' Continuing after the last page restarts at index 1, the load result page, and skips
        ' device selection.
        m_ContinueStartPageIndex = 1
        'PAGE3
        m_PanelList.Add(New SelectTargetAbbr())
        m_TitleList.Add(CResourceUtility.getResource("Do_SelectTargetAbbr"))
        'PAGE4
        m_PanelList.Add(New AbbrMaintenance())
        m_TitleList.Add(CResourceUtility.getResource("Do_AbbrMaintenance"))
        m_PanelList.Add(New StartConfirm())
        m_TitleList.Add(CResourceUtility.getResource("Info_StartConfirm"))
        m_PanelList.Add(New WriteAbbrDataResult())
        m_TitleList.Add(CResourceUtility.getResource("Info_WriteToDevice"))
    End Sub

    '''<summary>パネルを表示する</summary>
    Private Sub showPanel()
        ' The page number is 1-based, so index 2 of six panels is passed as 3 and 6 into the
        ' resource format string.
        lblProcess_No.Text = String.Format(CResourceUtility.getResource("Count_Current"), m_CurrentPage + 1, m_PanelList.Count)
        lblTitle_No.Text = m_TitleList(m_CurrentPage)
        Dim _panel As UserControl = m_PanelList(m_CurrentPage)
        CUtil.InitFont(_panel.Controls)

        'パネルの再描画
        If Me.pnlClient_No.Controls.Count > 0 Then
            ' Removing only detaches the panel. The same instance from m_PanelList is added again
            ' when the user comes back to that page, so its state survives Back and Next.
            Me.pnlClient_No.Controls.Clear()
        End If

        '各クラスに対してのヘルプファイル設定
        If _panel.Name IsNot Nothing Then
            ' Matched by the panel's Name. A name not listed leaves the keyword from the previous
            ' page in place.
            Select Case _panel.Name
                Case "SelectDevice"
                    Me.hlpWizardBase.SetHelpKeyword(Me, "/data/PSDA_MultiEditAbbr.html#MultiAbbr2")
                Case "LoadAbbrDataResult"
                    Me.hlpWizardBase.SetHelpKeyword(Me, "/data/PSDA_MultiEditAbbr.html#MultiAbbr3")
                Case "SelectTargetAbbr"
                    Me.hlpWizardBase.SetHelpKeyword(Me, "/data/PSDA_MultiEditAbbr.html#MultiAbbr4")
                Case "AbbrMaintenance"
                    Me.hlpWizardBase.SetHelpKeyword(Me, "/data/PSDA_MultiEditAbbr.html#MultiAbbr6")
                Case "StartConfirm"
                    Me.hlpWizardBase.SetHelpKeyword(Me, "/data/PSDA_MultiEditAbbr.html#MultiAbbr7")
                Case "WriteAbbrDataResult"
                    Me.hlpWizardBase.SetHelpKeyword(Me, "/data/PSDA_MultiEditAbbr.html#MultiAbbr8")
                Case Else

            End Select
        End If
        Me.pnlClient_No.Controls.Add(_panel)

        ' Every page show resets the Next caption and enables both buttons before the panel's
        ' LoadData runs; panels reach these buttons through the WizrardNextButton and
        ' WizrardBackButton properties.
        btnNext_Acs.Text = CResourceUtility.getResource("Button_NextPage")
        btnNext_Acs.Enabled = True
        btnBack_Acs.Enabled = True
        '一件目
        If _panel.Name.CompareTo("SelectDevice") <> 0 Then
            ' Panels are reused, so each handler is removed before it is added again; this keeps
            ' exactly one subscription however often a page is shown.
            RemoveHandler CType(_panel, IWizardPanel).OnChangeDeviceManagementInfo, AddressOf OnChangeDeviceManagement
            AddHandler CType(_panel, IWizardPanel).OnChangeDeviceManagementInfo, AddressOf OnChangeDeviceManagement
            RemoveHandler CType(_panel, IWizardPanel).OnDeviceLockEvent, AddressOf OnDeviceLock
            AddHandler CType(_panel, IWizardPanel).OnDeviceLockEvent, AddressOf OnDeviceLock
            RemoveHandler CType(_panel, IWizardPanel).OnDeviceAccessEvent, AddressOf OnDeviceAccess
            AddHandler CType(_panel, IWizardPanel).OnDeviceAccessEvent, AddressOf OnDeviceAccess
            CType(_panel, IWizardPanel).LoadData()
        End If
        '二件目
        If _panel.Name.CompareTo("SelectDevice") = 0 AndAlso m_nRequestSentCount = 0 Then
            RemoveHandler CType(_panel, IWizardPanel).OnChangeDeviceManagementInfo, AddressOf OnChangeDeviceManagement
            AddHandler CType(_panel, IWizardPanel).OnChangeDeviceManagementInfo, AddressOf OnChangeDeviceManagement
            RemoveHandler CType(_panel, IWizardPanel).OnDeviceLockEvent, AddressOf OnDeviceLock
            AddHandler CType(_panel, IWizardPanel).OnDeviceLockEvent, AddressOf OnDeviceLock
            RemoveHandler CType(_panel, IWizardPanel).OnDeviceAccessEvent, AddressOf OnDeviceAccess
            AddHandler CType(_panel, IWizardPanel).OnDeviceAccessEvent, AddressOf OnDeviceAccess
            CType(_panel, IWizardPanel).LoadData()
        ElseIf _panel.Name.CompareTo("SelectDevice") = 0 AndAlso m_nRequestSentCount > 0 Then
            ' Probes are still outstanding, so Next and Back stay disabled. The completion
            ' callback enables them and loads this page once every answer is in.
            ButtonChange(False)
        End If
    End Sub

    'PSA対応 本体から現在値読込 VLAN
    Private Function startLoadFromDevice(ByVal _DeviceInfo As CDeviceManagementInfo) As CAbstractMfpAccess
        Dim obj As CAbstractMfpAccess = Nothing
        Try
            ' 現在設定されているカルチャー情報から新しいインスタンスを作成
            Dim Cul As New System.Globalization.CultureInfo(System.Globalization.CultureInfo.CurrentUICulture.Name)
            culture = Cul
            Thread.CurrentThread.CurrentUICulture = culture

            obj = New CDeviceVLANSupportConfirm(CMaintenanceDataUtility.GetLogFolder)

            obj.HostAddress = _DeviceInfo.HostAddress
            obj.SysOID = _DeviceInfo.SysObjectId
            obj.RegisteredMfpName = _DeviceInfo.RegisterName
            obj.AdminPassword = _DeviceInfo.AdminInfo.Password
            ' The host address goes both on the probe object and on its TargetDevice.
            obj.TargetDevice.HostAddress = _DeviceInfo.HostAddress
            obj.OapUserName = _DeviceInfo.OpenApiInfo.OpenApiUserName
            obj.OapPassword = _DeviceInfo.OpenApiInfo.OpenApiPassword

            'BM対応 ロック対応
            RaiseEvent OnDeviceLockEvent(_DeviceInfo, False)
            'BM対応 結果通知
            RaiseEvent OnDeviceAccessEvent(_DeviceInfo, False, 0, "", "")

            ' Execute runs on the worker thread. The reported addresses are merged only after it
            ' returns.
            obj.Execute()
            For Each s As String In obj.VLANEnabledDeviceList
                'HostAddressが返ってくる
                VLANEnabledDeviceList2.Add(s)
            Next
        Catch ex As Exception

        End Try

        ' The object returned here is what EndInvoke hands back in endLoadFromDeviceCallback.
        Return obj
    End Function


    Private Sub updateVLANData()
        VLANWork()
        ' Runs right after the probes are started, while they may still be executing on worker
        ' threads.
        For i As Integer = 0 To m_DeviceManagementInfoCollection.Count - 1
            ' Every device starts with no result and unselected, whatever state the collection
            ' arrived with.
            m_DeviceManagementInfoCollection(i).ResultStatus = CDeviceManagementInfo.EResultStatus.No_Result
            m_DeviceManagementInfoCollection(i).IsSelected1 = False
        Next
    End Sub

    ' VLANWork（PSA対応　本体から現在値読込　Wizard Abbr はここから)
    Private Sub endLoadFromDeviceCallback(ByVal ar As IAsyncResult)
        Try
            ' The probes answer on worker threads: the list is rebuilt on the window's thread, once its Load has counted every probe.
            If Threading.Thread.CurrentThread.IsThreadPoolThread Then
                ' The same IAsyncResult is passed on, so EndInvoke is still called exactly once,
                ' on the form's thread.
                BeginInvoke(New AsyncCallback(AddressOf endLoadFromDeviceCallback), ar)
                Return
            End If
            Dim deleg As MfpAccessAsyncDelegate = ar.AsyncState
            Dim mObj As CAbstractMfpAccess
            mObj = deleg.EndInvoke(ar)
            m_nRequestReceivedCount = m_nRequestReceivedCount + 1

            ' Only the last answer triggers the rebuild; earlier answers only raise the count.
            If (m_nRequestReceivedCount = m_nRequestSentCount) Then
                '-- 全てのデバイスから応答があると次の処理を行う
                Dim collection As New CDeviceManagementInfoCollection
                Dim newDevice As CDeviceManagementInfo = Nothing

                ' Example: device A is VLAN-supported and its address was reported, B is
                ' VLAN-supported but not reported, C is not VLAN-supported. The new collection is
                ' A/NW1, A/NW2, B/NW1, C/-, so four rows come from three devices.
                For Each mngInfo As CDeviceManagementInfo In m_DeviceManagementInfoCollection
                    If (CAbstractMfpAccess.IsVLANSupportedDevice(mngInfo.SysObjectId)) Then
                        ' VLAN対応機器
                        If VLANEnabledDeviceList2.Contains(mngInfo.HostAddress) Then
                            newDevice = mngInfo.Copy
                            newDevice.TypeOfNetwork = "NW1"
                            collection.Add(newDevice)

                            newDevice = mngInfo.Copy
                            newDevice.TypeOfNetwork = "NW2"
                            collection.Add(newDevice)
                        Else
                            newDevice = mngInfo.Copy
                            newDevice.TypeOfNetwork = "NW1"
                            collection.Add(newDevice)
                        End If
                    Else
                        ' 非VLAN対応機器
                        newDevice = mngInfo.Copy
                        newDevice.TypeOfNetwork = "-"
                        collection.Add(newDevice)
                    End If
                Next
                ' The rebuilt rows replace the shared collection. KeyIndex is renumbered the next
                ' time the DeviceManagementInfoCollection getter is read, so A's two rows get
                ' separate indices.
                m_DeviceManagementInfoCollection = collection.Copy

                'この機能ではSelectDeviceから、最初に複数デバイスが選択されているとき
                If m_CurrentPage = 0 Then
                    'Buttonを有効にする
                    Call ButtonChange(True)

                    ' パネルの取得
                    Dim _panel As UserControl = m_PanelList(m_CurrentPage)
                    CUtil.InitFont(_panel.Controls)

                    RemoveHandler CType(_panel, IWizardPanel).OnChangeDeviceManagementInfo, AddressOf OnChangeDeviceManagement
                    AddHandler CType(_panel, IWizardPanel).OnChangeDeviceManagementInfo, AddressOf OnChangeDeviceManagement
                    RemoveHandler CType(_panel, IWizardPanel).OnDeviceLockEvent, AddressOf OnDeviceLock
                    AddHandler CType(_panel, IWizardPanel).OnDeviceLockEvent, AddressOf OnDeviceLock
                    RemoveHandler CType(_panel, IWizardPanel).OnDeviceAccessEvent, AddressOf OnDeviceAccess
                    AddHandler CType(_panel, IWizardPanel).OnDeviceAccessEvent, AddressOf OnDeviceAccess

                    CType(_panel, IWizardPanel).LoadData()
                End If
                ' A sent count of 0 tells showPanel that no probes are pending, so a later visit
                ' to the first page calls LoadData directly.
                m_nRequestSentCount = 0
            End If
        Catch ex As Exception

        End Try

    End Sub


    'Buttonの有効・無効切り替え
    Private Sub ButtonChange(ByVal bolChange As Boolean)
        ' Next and Back are always switched together; Cancel is not touched, so the wizard can
        ' still be abandoned while probes run.
        btnNext_Acs.Enabled = bolChange
        btnBack_Acs.Enabled = bolChange
    End Sub

    ''' <summary>
    ''' Starts one asynchronous probe for each VLAN-supported device and counts it. Other devices
    ''' are marked "-" at once. The count must be complete before this thread handles any posted
    ''' callback, which holds because the callbacks wait for this thread.
    ''' </summary>
    Private Sub VLANWork()
        Dim deleg As New MfpAccessAsyncDelegate(AddressOf startLoadFromDevice)
        Dim ar As IAsyncResult
        '[important] CDeviceVLANConfirm呼び出し、将来的にVLAN対応機器が増えたときにOIDの設定を間違えないように注意
        For Each _DeviceInfo As CDeviceManagementInfo In m_DeviceManagementInfoCollection
            If (CAbstractMfpAccess.IsVLANSupportedDevice(_DeviceInfo.SysObjectId)) Then
                ' The delegate is passed as the state object so the callback can retrieve it and
                ' call EndInvoke.
                ar = deleg.BeginInvoke(_DeviceInfo, AddressOf endLoadFromDeviceCallback, deleg)
                m_nRequestSentCount = m_nRequestSentCount + 1
            Else
                _DeviceInfo.TypeOfNetwork = "-"
            End If
        Next
    End Sub

#End Region

#Region "機器情報更新通知"

    Public Event OnChangeDeviceManagementEvent(ByVal _DeviceManagementInfo As CDeviceManagementInfo)

    ''' <summary>
    ''' Re-raises a panel's change notification to the form's subscribers.
    ''' </summary>
    Private Sub OnChangeDeviceManagement(ByVal _DeviceManagementInfo As CDeviceManagementInfo)
        Try
            RaiseEvent OnChangeDeviceManagementEvent(_DeviceManagementInfo)
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "デバイスの排他制御関連"
    Public Event OnDeviceLockEvent(ByVal targetInfo As CDeviceManagementInfo, ByVal releaseLock As Boolean)
    Public Event OnDeviceAccessEvent(ByVal targetInfo As CDeviceManagementInfo, ByVal isEnd As Boolean, ByVal nStatus As Integer, ByVal sMsg As String, ByVal sMsg2 As String)

    ''' <summary>
    ''' Panels and probes report locking through this form: the request is re-raised unchanged to
    ''' whoever owns device locking.
    ''' </summary>
    Public Sub OnDeviceLock(ByVal targetInfo As CDeviceManagementInfo, ByVal releaseLock As Boolean)

        ' 呼び出し元にデバイス排他制御関連の処理を丸投げする
        RaiseEvent OnDeviceLockEvent(targetInfo, releaseLock)
    End Sub

    ''' <summary>
    ''' Forwards a device access status to the form's subscribers with every argument unchanged.
    ''' </summary>
    Public Sub OnDeviceAccess(ByVal targetInfo As CDeviceManagementInfo, ByVal isEnd As Boolean, ByVal nStatus As Integer, ByVal sMsg As String, ByVal sMsg2 As String)

        ' 呼び出し元にデバイスアクセス制御関連の処理を丸投げする
        RaiseEvent OnDeviceAccessEvent(targetInfo, isEnd, nStatus, sMsg, sMsg2)
    End Sub
#End Region

#Region "　遷移ボタン"
    'pageNO.4のみのイベント追加　ビューモード用
    Public Event OnReleaseDeivceLockEvent(ByVal targetInfoList As CDeviceManagementInfoCollection)
    ''' <summary>
    ''' Public entry that panels can call to have the lock on a list of devices released through the
    ''' form's event.
    ''' </summary>
    Public Sub OnReleaseDeivceLock(ByVal targetInfoList As CDeviceManagementInfoCollection)
        RaiseEvent OnReleaseDeivceLockEvent(targetInfoList)
    End Sub

    ''' <summary>
    ''' Set just before the form closes on purpose. FWizardMain_Closing refuses any other close
    ''' until a button handler has set it.
    ''' </summary>
    Private m_CloseAllow As Boolean = False

    ''' <summary>
    ''' Next advances one page. On the last page it restarts at m_ContinueStartPageIndex when
    ''' ContinueFlag is set, and otherwise closes with OK.
    ''' </summary>
    Private Sub btnNext_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext_Acs.Click
        If (m_CurrentPage + 1) < m_PanelList.Count Then
            '次の項目へ進む
            m_CurrentPage += 1
            showPanel()

        ElseIf m_CurrentPage = m_PanelList.Count - 1 AndAlso m_ContinueFlag Then
            '終了に際して処理を続行する場合
            m_CurrentPage = m_ContinueStartPageIndex
            showPanel()

        Else
            ' 終了
            m_CloseAllow = True
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    ' 戻るボタンの実行
    Private Sub btnBack_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack_Acs.Click
        '最初の項目でなければ
        If m_CurrentPage > 0 Then
            ' Leaving the load result page for device selection releases the locks on the selected
            ' devices. This runs while m_CurrentPage is still 1, which releaseDeviceLock requires.
            If m_CurrentPage = 1 Then
                releaseDeviceLock()
            End If
            m_CurrentPage -= 1
            showPanel()
        End If
    End Sub
#End Region

#Region "　IWizardMainの実装"

    ''' <summary>
    ''' Each read numbers KeyIndex 0 to Count-1 in collection order, so indices stay consecutive
    ''' after the VLAN rebuild duplicates rows. A Nothing collection is returned as Nothing.
    ''' </summary>
    Public Property DeviceManagementInfoCollection() As CDeviceManagementInfoCollection Implements IWizardMain.DeviceManagementInfoCollection
        Get
            If (Not (m_DeviceManagementInfoCollection Is Nothing)) Then
                For i As Integer = 0 To m_DeviceManagementInfoCollection.Count - 1
                    m_DeviceManagementInfoCollection.Item(i).KeyIndex = i
                Next
            End If
            Return m_DeviceManagementInfoCollection
        End Get
        Set(ByVal value As CDeviceManagementInfoCollection)
            m_DeviceManagementInfoCollection = value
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

    ' 対象デバイスを保持する
    Public Property DeviceList() As CDeviceList Implements IWizardMain.DeviceList
        Get
            Return m_DeviceList
        End Get
        Set(ByVal value As CDeviceList)
            m_DeviceList = value
        End Set
    End Property
    Public Property MaintenanceDevice() As CMaintenanceDevice Implements IWizardMain.MaintenanceDevice
        Get
            Return m_MaintenanceDevice
        End Get
        Set(ByVal value As CMaintenanceDevice)
            m_MaintenanceDevice = value
        End Set
    End Property

    ' メイン画面でのキャンセル処理
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click


        ' The product name of the executing assembly's version info becomes the caption of the
        ' confirmation box.
        Dim appinfo As FileVersionInfo = FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location)
        If (MessageBox.Show(CResourceUtility.getResource("Warning_WizardAbort"), appinfo.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.No) Then
            ' Answering No keeps the form open and m_CloseAllow false, so a close routed here from
            ' FWizardMain_Closing is cancelled.
            Me.DialogResult = DialogResult.None
        Else
            m_CloseAllow = True
            ' The locks are released before the form closes, while m_CurrentPage still shows
            ' whether any device was past selection.
            releaseDeviceLock()
            Me.DialogResult = DialogResult.Cancel
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Collects the devices flagged IsSelected1 and raises OnReleaseDeivceLockEvent with them.
    ''' Nothing is raised on the first page or when no device is selected.
    ''' </summary>
    Private Sub releaseDeviceLock()
        Dim targetList As New CDeviceManagementInfoCollection
        For Each targetInfo As CDeviceManagementInfo In DeviceManagementInfoCollection
            If targetInfo.IsSelected1 Then
                targetList.Add(targetInfo)
            End If
        Next
        If m_CurrentPage <> 0 AndAlso targetList.Count > 0 Then
            RaiseEvent OnReleaseDeivceLockEvent(targetList)
        End If
    End Sub
    ''' <summary>
    ''' Any close not started by Next or Cancel is sent through one of those buttons, preferring
    ''' Cancel, so the same confirmation and lock release apply. If both are disabled, for example
    ''' while probes are pending and Cancel has been disabled elsewhere, the close is refused.
    ''' </summary>
    Private Sub FWizardMain_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        If m_CloseAllow = False Then
            If btnCancel.Enabled Then
                btnCancel.PerformClick()
                ' PerformClick runs the handler synchronously, so m_CloseAllow already shows
                ' whether the user confirmed.
                e.Cancel = Not m_CloseAllow
            ElseIf btnNext_Acs.Enabled Then
                btnNext_Acs.PerformClick()
                ' On the last page without ContinueFlag this closes with OK. With ContinueFlag
                ' set, Next jumps back a page instead and the close is cancelled.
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
    ''' Builds a new setting object from m_DeviceListSettingPath on every read. If it holds no list
    ''' setting, six 100-pixel string columns are created. Then the widths from Load are applied, so
    ''' SysName ends up 60 whether the columns were stored or just created; columns missing from
    ''' that table keep their width.
    ''' </summary>
    Public ReadOnly Property DeviceListSetting() As CAppGuiSetting Implements IWizardMain.DeviceListSetting
        Get
            Dim _CSetting As CAppGuiSetting = CAppGuiSetting.CreateInstance(m_DeviceListSettingPath)

            If (_CSetting.DeviceListListSetting Is Nothing) Then
                _CSetting.DeviceListListSetting = New CListViewControl

                _CSetting.DeviceListListSetting.ListViewColumnDefineCollection.Add( _
                    New CListViewColumnDefine( _
                    "GroupName", _
                    "GroupName", _
                    100, _
                    HorizontalAlignment.Left, _
                    CListViewControl.EComparerMode.String))
                _CSetting.DeviceListListSetting.ListViewColumnDefineCollection.Add( _
                    New CListViewColumnDefine( _
                    "RegisterName", _
                    "RegisterName", _
                    100, _
                    HorizontalAlignment.Left, _
                    CListViewControl.EComparerMode.String))
                _CSetting.DeviceListListSetting.ListViewColumnDefineCollection.Add( _
                    New CListViewColumnDefine( _
                    "TypeOfNetwork", _
                    "TypeOfNetwork", _
                    100, _
                    HorizontalAlignment.Left, _
                    CListViewControl.EComparerMode.String))
                _CSetting.DeviceListListSetting.ListViewColumnDefineCollection.Add( _
                    New CListViewColumnDefine( _
                    "SysName", _
                    "SysName", _
                    100, _
                    HorizontalAlignment.Left, _
                    CListViewControl.EComparerMode.String))
                _CSetting.DeviceListListSetting.ListViewColumnDefineCollection.Add( _
                    New CListViewColumnDefine( _
                    "HostAddress", _
                    "HostAddress", _
                    100, _
                    HorizontalAlignment.Left, _
                    CListViewControl.EComparerMode.String))
                _CSetting.DeviceListListSetting.ListViewColumnDefineCollection.Add( _
                    New CListViewColumnDefine( _
                    "ModelName", _
                    "ModelName", _
                    100, _
                    HorizontalAlignment.Left, _
                    CListViewControl.EComparerMode.String))

            End If
            ' デバイスリスト結果の初期化
            For Each def As CListViewColumnDefine In _CSetting.DeviceListListSetting.ListViewColumnDefineCollection
                If m_DeviceListWidth.ContainsKey(def.ColumnName) Then
                    def.Width = Convert.ToInt32(m_DeviceListWidth(def.ColumnName))
                End If
            Next
            Return _CSetting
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
    ''' Runs the import through whoever handles OnImportExecute. The result is passed ByRef, so a
    ''' handler can replace the caller's objResult.
    ''' </summary>
    Public Sub FileImport(ByVal objRequest As CRequest, ByRef objResult As CResult) Implements IWizardMain.FileImport
        RaiseEvent OnImportExecute(objRequest, objResult)
    End Sub

    Public Event OnImportExecute(ByVal objRequest As CRequest, ByRef objResult As CResult) Implements IWizardMain.OnImportExecute

    ''' <summary>
    ''' Read by btnNext_Acs_Click on the last page to choose between restarting at the continue page
    ''' and closing.
    ''' </summary>
    Public Property ContinueFlag() As Boolean Implements IWizardMain.ContinueFlag
        Get
            Return m_ContinueFlag
        End Get
        Set(ByVal value As Boolean)
            m_ContinueFlag = value
        End Set
    End Property

    ''' <summary>
    ''' Opens the help file at the keyword showPanel set for the current page.
    ''' </summary>
    Private Sub lnkHelp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked

        Help.ShowHelp(Me, Me.hlpWizardBase.HelpNamespace, _
                      Me.hlpWizardBase.GetHelpNavigator(Me), Me.hlpWizardBase.GetHelpKeyword(Me))

    End Sub

    Public ReadOnly Property HelpKeyword() As String Implements IWizardMain.HelpKeyword
        Get
            Return Me.hlpWizardBase.GetHelpKeyword(Me)
        End Get
    End Property

    Public ReadOnly Property HelpName() As String Implements IWizardMain.HelpName
        Get
            Return Me.hlpWizardBase.HelpNamespace
        End Get
    End Property

    Public Property AppOption() As CAppOption Implements IWizardMain.AppOption
        Get
            Return m_AppOption
        End Get
        Set(ByVal Value As CAppOption)
            m_AppOption = Value
        End Set
    End Property
    Public Property IncludePKIDevice() As Boolean Implements IWizardMain.IncludePKIDevice
        Get
            Return m_IncludePKIDevice
        End Get
        Set(ByVal value As Boolean)
            m_IncludePKIDevice = value
        End Set
    End Property
#End Region

End Class
End Namespace
