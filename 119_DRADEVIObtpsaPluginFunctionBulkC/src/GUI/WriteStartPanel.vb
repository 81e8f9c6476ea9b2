' Runs the write step of a bulk copy wizard: it lists the selected destination devices, starts one
' asynchronous write per device (or per main/sub line pair that shares a host address), and tracks
' each device's row until every write has finished. DoNext builds the work list and runs
' startWriteToDevice on pool threads through MfpAccessAsyncDelegate. endWriteToDeviceCallback and
' MfpAccess_OnProgress pass results and progress back to the UI thread with BeginInvoke. Rows are
' keyed by the host address in their Tag, and each row's state image index doubles as its status.
' A one-second ObserverTimer polls those indices; once no row is waiting or in process, it stores
' the log file table in the wizard settings, re-enables Next and raises OnNextEvent.
Imports DRADEVIO.bt.psa.v2.Library.GUI.ListViewLibrary
Imports DRADEVIO.bt.psa.v2.Plugin.GUIInterface
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v3.Library.Sdk2Com
Imports DRADEVIO.bt.psa.v3.DataObjectV30B
Imports DRADEVIO.bt.psa.PluginFunction.BulkCopyPlus.Library


Namespace GUI

    Public Class WriteStartPanel

        Inherits System.Windows.Forms.UserControl
        Implements IWizardPanel


#Region "定数"

        ''' <summary>
        ''' State image indices for the rows of lstDevice. IsLoadProcessAllEnd and
        ''' IsLoadResultAllSuccess read a row's progress from its icon index, so setting an index is
        ''' also setting the row's status.
        ''' </summary>
        Private Const IMG_INDEX_WAIT As Integer = 0
        Private Const IMG_INDEX_PROCESS As Integer = 1
        Private Const IMG_INDEX_SUCCESS As Integer = 2
        Private Const IMG_INDEX_ERROR As Integer = 3

#End Region

#Region "変数"

        ''' <summary>
        ''' These back EnableNext and EnableCancel. DoNext clears both and raises
        ''' OnButtonEnableChanged; only Next is turned back on, in ObserverTimer_Tick.
        ''' </summary>
        Private m_NextEnable As Boolean = True
        Private m_BackEanble As Boolean = False
        Private m_CancelEnable As Boolean = True
        Private m_ListViewControl As CListViewControl
        ''' <summary>
        ''' The last clicked column, passed to m_ListViewControl to sort lstDevice.
        ''' </summary>
        Private m_SortColumn As Integer = -1
        Private m_ConnectThread As System.Threading.Thread
        Private m_bolWriteSuccess As Boolean = False

        '書込状態
        Private m_strStatus_1 As String = My.Resources.DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_CommonStatusInProcess

        ''' <summary>
        ''' Read once in Load and also copied into m_WizardSetting.LogFolder, so the writers and the
        ''' later panels use the same folder.
        ''' </summary>
        Private m_LogFolder As String
        ''' <summary>
        ''' Maps host address to the full log file path. Several callbacks write it at once from
        ''' pool threads, so every write takes SyncRoot. It is passed to m_WizardSetting only after
        ''' every row has finished.
        ''' </summary>
        Private m_LogFileNameList As New Hashtable
        ' ログのパス
        Private culture As Globalization.CultureInfo

        ''' <summary>
        ''' This holds the VLANCase chosen for the device most recently started in DoNext.
        ''' </summary>
        Private m_eVLAN As CDevice.VLANCase

        ''' <summary>
        ''' This maps host address to the VLANCase its write was started with; updateLoadProgress
        ''' reads it.
        ''' </summary>
        Private m_VLANList As New Hashtable

#End Region


#Region "初期化"



        ''' <summary>
        ''' InitFont runs after InitializeComponent because it walks Me.Controls, which the designer
        ''' code fills.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            InitializeComponent()

            '*StartOfCode
            Library.CFormUtility.InitFont(Me.Controls)

        End Sub

#End Region

        ''' <summary>
        ''' Order matters here. initDeviceListView must run before updateListView, which reads
        ''' m_ListViewControl's column set. culture must be set before the optional DoNext call,
        ''' because the worker threads started there read it.
        ''' </summary>
        Private Sub ChildDeviceForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

            ' 画面の文言をリソースに置き換える
            Library.CResourceUtility.SetResource(Me, ToolTip1, Nothing)

            ' Shared with the settings so that writers started later and the following panels
            ' agree on the folder.
            m_LogFolder = CWizardSetting.GetLogFolder()
            m_WizardSetting.LogFolder = m_LogFolder

            initDeviceListView()   ' 装置一覧の表示初期設定

            updateListView()    ' コピー先装置一覧表示

            updateDisplay()

            '処理結果ウェイト画面の処理状態　処理中
            Dim ci As New System.Globalization.CultureInfo(Globalization.CultureInfo.CurrentUICulture.Name)
            Try
                culture = ci
            Catch ex As Exception

            End Try

            ' [処理開始画面をスキップする]オプション有効の場合
            If m_WizardSetting.SkipDestinationConfirm Then
                ' With the confirmation skipped, writing starts as soon as the panel loads,
                ' without waiting for a Next click.
                DoNext()
            End If

        End Sub

        Public Sub AddColonMark() Implements IWizardPanel.AddColonMark
            ' Labels given a trailing colon mark by CFormUtility.
            Dim buf(2) As Windows.Forms.Control
            buf(0) = Me.lbllblSourceDevice
            buf(1) = Me.lblCopyFunctionList
            buf(2) = Me.lblDeviceList_Acs
            Library.CFormUtility.AddColonMark(buf)

        End Sub


        ''' <summary>
        ''' Fills the read-only source device box and the list of functions that will be copied.
        ''' Nothing is drawn when no source device is set.
        ''' </summary>
        Private Sub updateDisplay()
            If m_WizardSetting.SourceDeviceManagementInfo Is Nothing Then
                Return
            End If
            'コピー元 
            Me.lblSourceDevice_No.ReadOnly = False
            Me.lblSourceDevice_No.Text = String.Format("{0}:{1}({2})", _
                                                       m_WizardSetting.SourceDeviceManagementInfo.RegisterName, _
                                                       m_WizardSetting.SourceDeviceManagementInfo.HostAddress, _
                                                       m_WizardSetting.SourceDeviceManagementInfo.ModelName)
            Me.lblSourceDevice_No.ReadOnly = True

            '読込カラム設定表示
            ltvCopyFunction.Columns.Clear()
            ' One untitled column 300 pixels wide; each function gets one row.
            ltvCopyFunction.Columns.Add("", 300, HorizontalAlignment.Left)

            ltvCopyFunction.Items.Clear()
            Dim addListItem As ListViewItem


            ' Each function is listed only if its DoLoad flag is set on the source device's load
            ' list. The state image index is fixed per function (0 authentication, 1 address book,
            ' 2 administrator, 3 custom). These are not the IMG_INDEX_ states used in lstDevice.
            If m_WizardSetting.SourceDeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.Authentication).DoLoad Then
                addListItem = ltvCopyFunction.Items.Add(My.Resources.DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_CommonAuth)
                addListItem.StateImageIndex = 0
            End If

            If m_WizardSetting.SourceDeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.AddressBook).DoLoad Then
                addListItem = ltvCopyFunction.Items.Add(My.Resources.DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_CommonAddress)
                addListItem.StateImageIndex = 1
            End If

            If m_WizardSetting.SourceDeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.Administrator).DoLoad Then
                addListItem = ltvCopyFunction.Items.Add(My.Resources.DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_CommonAdministrator)
                addListItem.StateImageIndex = 2
            End If

            If m_WizardSetting.SourceDeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.CustomAll).DoLoad Then
                addListItem = ltvCopyFunction.Items.Add(My.Resources.DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_CommonCustomPattern)
                addListItem.StateImageIndex = 3
            End If

        End Sub


        ''' <summary>
        ''' Builds one lstDevice row per destination whose IsSelected2 is set, in list order. The
        ''' row's Tag holds the host address, which every later status update matches on. A main/sub
        ''' line pair with one address therefore gets two rows with equal Tags, the main row first.
        ''' </summary>
        Private Sub updateListView()
            Dim paramCertificate As Security.Cryptography.X509Certificates.X509Certificate
            Dim deviceManagementInfo As CDeviceManagementInfo
            Dim columnDefineCollection As CListViewColumnDefineCollection
            Dim lvItem As ListViewItem
            Dim itemList As New System.Collections.ArrayList
            Dim itemArray() As ListViewItem

            ' Sub-items are added in the order of these display columns, so each Case below must
            ' add exactly one sub-item to stay aligned with its header.
            columnDefineCollection = m_ListViewControl.ListViewColumnDefineCollection.GetDisplayColumnDefineCollection()

            lstDevice.Items.Clear()

            ' コピー先の設定内容表示
            For i As Integer = 0 To m_WizardSetting.TargetDeviceManagementInfoList.Count - 1
                deviceManagementInfo = m_WizardSetting.TargetDeviceManagementInfoList.Item(i)
                If deviceManagementInfo.IsSelected2 Then

                    lvItem = New ListViewItem
                    lvItem.Tag = deviceManagementInfo.HostAddress
                    ' The first column starts as "waiting" with the wait icon. IsLoadProcessAllEnd
                    ' treats such a row as unfinished until a result or an error replaces it.
                    lvItem.Text = My.Resources.DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_CommonWaitingStart
                    lvItem.StateImageIndex = IMG_INDEX_WAIT
                    For j As Integer = 0 To columnDefineCollection.Count - 1
                        Select Case columnDefineCollection.Item(j).ColumnName
                            Case "GroupName"
                                lvItem.SubItems.Add(deviceManagementInfo.GroupName)
                            Case "RegisterName"
                                lvItem.SubItems.Add(deviceManagementInfo.RegisterName)
                            Case "TypeOfNetwork"
                                lvItem.SubItems.Add(deviceManagementInfo.TypeOfNetwork)
                            Case "SysName"
                                lvItem.SubItems.Add(deviceManagementInfo.SysName)
                            Case "HostAddress"
                                lvItem.SubItems.Add(deviceManagementInfo.HostAddress)
                            Case "ModelName"
                                lvItem.SubItems.Add(deviceManagementInfo.ModelName)

                            ' Ssl1 to Ssl3 show the validity period, issuer or subject of the
                            ' certificate stored for this host address. With no stored certificate
                            ' they show the non-SSL label. A CryptographicException shows the
                            ' invalid certificate label. Any other exception adds no sub-item for
                            ' that column.
                            Case "Ssl1"
                                If m_WizardSetting.CertificateList.Contains(deviceManagementInfo.HostAddress) Then
                                    paramCertificate = CType(m_WizardSetting.CertificateList.Item(deviceManagementInfo.HostAddress), Security.Cryptography.X509Certificates.X509Certificate)
                                    Try
                                        lvItem.SubItems.Add(String.Format("{0}-{1}", paramCertificate.GetEffectiveDateString(), paramCertificate.GetExpirationDateString()))
                                    Catch ex As System.Security.Cryptography.CryptographicException
                                        lvItem.SubItems.Add(My.Resources.DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_InvalidCertificate)
                                    Catch ex As Exception
                                    End Try
                                Else
                                    lvItem.SubItems.Add(My.Resources.DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_CommonBulkCopyNonSSL)
                                End If
                            Case "Ssl2"
                                If m_WizardSetting.CertificateList.Contains(deviceManagementInfo.HostAddress) Then
                                    paramCertificate = CType(m_WizardSetting.CertificateList.Item(deviceManagementInfo.HostAddress), Security.Cryptography.X509Certificates.X509Certificate)
                                    Try
                                        lvItem.SubItems.Add(paramCertificate.Issuer)
                                    Catch ex As System.Security.Cryptography.CryptographicException
                                        lvItem.SubItems.Add(My.Resources.DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_InvalidCertificate)
                                    Catch ex As Exception
                                    End Try
                                Else
                                    lvItem.SubItems.Add(My.Resources.DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_CommonBulkCopyNonSSL)
                                End If
                            Case "Ssl3"
                                If m_WizardSetting.CertificateList.Contains(deviceManagementInfo.HostAddress) Then
                                    paramCertificate = CType(m_WizardSetting.CertificateList.Item(deviceManagementInfo.HostAddress), Security.Cryptography.X509Certificates.X509Certificate)
                                    Try
                                        lvItem.SubItems.Add(paramCertificate.Subject)
                                    Catch ex As System.Security.Cryptography.CryptographicException
                                        lvItem.SubItems.Add(My.Resources.DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_InvalidCertificate)
                                    Catch ex As Exception
                                    End Try
                                Else
                                    lvItem.SubItems.Add(My.Resources.DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_CommonBulkCopyNonSSL)
                                End If
                            ' The access permission columns show the label for the device's
                            ' current authentication or address book function state.
                            Case "AccessPermission.AuthenticationFunction"

                                lvItem.SubItems.Add(CConst.GetFunctionStateLabel(m_WizardSetting.TargetDeviceManagementInfoList.Item(i).GetFunctionStatus(CEnumDefine.EFunction.Authentication)))
                            Case "AccessPermission.AddressFunction"
                                lvItem.SubItems.Add(CConst.GetFunctionStateLabel(m_WizardSetting.TargetDeviceManagementInfoList.Item(i).GetFunctionStatus(CEnumDefine.EFunction.AddressBook)))
                        End Select
                    Next
                    itemList.Add(lvItem)
                End If
            Next

            ' With no selected devices the upper bound is -1, which gives an empty array, so
            ' AddRange adds nothing.
            ReDim itemArray(itemList.Count - 1)
            For i As Integer = 0 To itemList.Count - 1
                itemArray(i) = CType(itemList.Item(i), ListViewItem)
            Next

            ' Adding all rows in one AddRange call fills the list in a single pass rather than one
            ' Add per row.
            lstDevice.Items.AddRange(itemArray)

            If lstDevice.Items.Count > 0 Then
                ' 0番にフォーカス
                lstDevice.Items(0).Selected = True
                lstDevice.Items(0).Focused = True
            End If
            lstDevice.Focus() ' フォーカスをセットしないとイベント捉えない

        End Sub


#Region "イベント"

        Private Sub listView_ColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs)
            ' The clicked index is kept in m_SortColumn, then the list is sorted by that column.
            m_SortColumn = e.Column
            m_ListViewControl.SortColumn(m_SortColumn)
        End Sub

#End Region

#Region "IWizardPanel 実装"


        Public ReadOnly Property CaptionCancel() As String Implements IWizardPanel.CaptionCancel
            Get
                ' An empty caption.
                Return ""
            End Get
        End Property

        Public ReadOnly Property CaptionNext() As String Implements IWizardPanel.CaptionNext
            Get
                ' The Next button is labelled as the write start button on this panel.
                Return My.Resources.DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_BulkCopyWriteStartButton
            End Get
        End Property

        Public ReadOnly Property EnableBack() As Boolean Implements IWizardPanel.EnableBack
            Get
                ' Always False: once this panel is shown, moving back is not offered.
                Return False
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
        Private m_WizardSetting As CWizardSetting
        Public Property WizardSetting() As CWizardSetting Implements IWizardPanel.WizardSetting
            Get
                Return m_WizardSetting
            End Get
            Set(ByVal Value As CWizardSetting)
                m_WizardSetting = Value
            End Set
        End Property

        Public Event OnButtonEnableChanged() Implements IWizardPanel.OnButtonEnableChanged

        Public ReadOnly Property CaptionTitle() As String Implements IWizardPanel.CaptionTitle
            Get
                ' コピー先最終確認をスキップする場合
                If m_WizardSetting.SkipDestinationConfirm Then
                    Return My.Resources.DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_BulkCopyTitleWriteProcessing
                End If
                Return My.Resources.DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_BulkCopyTitleWriteStartPanel
            End Get
        End Property

        Public ReadOnly Property NextButtonToolTip() As String Implements IWizardPanel.NextButtonToolTip
            Get
                Return My.Resources.DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_BulkCopyWriteStartToolTip
            End Get
        End Property

        Public Event OnBackEvent() Implements IWizardPanel.OnBackEvent

        ''' <summary>
        ''' Returns m_CancelEnable, which becomes False as soon as DoNext starts the writes, so a
        ''' cancel is accepted only before that.
        ''' </summary>
        Public Function DoCancel() As Boolean Implements IWizardPanel.DoCancel
            Return m_CancelEnable
        End Function

        ''' <summary>
        ''' Starts every write without waiting and always returns False. The move to the next panel
        ''' is raised later by ObserverTimer_Tick, through OnNextEvent, once all rows are finished.
        ''' </summary>
        Public Function DoNext() As Boolean Implements IWizardPanel.DoNext
            Dim asyncMethod As MfpAccessAsyncDelegate
            Dim targetDevices As CDeviceManagementInfoCollection
            Dim i As Integer
            Dim deviceManagementInfo As CDeviceManagementInfo
            Dim result As IAsyncResult

            m_NextEnable = False
            m_CancelEnable = False

            ' The disabled buttons are announced before any write starts, so the user cannot click
            ' Next or Cancel again while the loop runs.
            RaiseEvent OnButtonEnableChanged()

            ' タイマー設定
            ObserverTimer.Interval = 1000
            ' The Tick handler is added here, not at load. It fires once a second from this point
            ' and only ends when ObserverTimer_Tick stops the timer.
            AddHandler ObserverTimer.Tick, AddressOf ObserverTimer_Tick
            ObserverTimer.Start()

            ' The same IsSelected2 filter and order as updateListView, so index i here matches the
            ' row order in lstDevice.
            targetDevices = New CDeviceManagementInfoCollection
            For Each deviceManagementInfo In m_WizardSetting.TargetDeviceManagementInfoList
                If deviceManagementInfo.IsSelected2 Then
                    targetDevices.Add(deviceManagementInfo)
                End If
            Next

            ' デリゲート定義
            asyncMethod = AddressOf startWriteToDevice

            ' データを流し込む側（装置）のイテレータ
            i = 0

            ' 書込み開始処理（通信開始）
            If targetDevices.Count > 0 Then
                ' An NW1 entry directly followed by an NW2 entry with the same host address is
                ' written once with VLANCase.Both. For example, [A NW1, A NW2, B NW1, C "-"]
                ' starts A as Both, B as Main and C as Non. That is three writes for four rows.
                For i = 0 To targetDevices.Count - 1
                    ' 主回線，副回線
                    If targetDevices(i).TypeOfNetwork = "NW1" Then
                        If i <> targetDevices.Count - 1 Then
                            ' Both the type and the address must match. An NW1 entry followed by
                            ' an NW2 entry for another host is written alone as Main.
                            If targetDevices(i + 1).TypeOfNetwork = "NW2" AndAlso targetDevices(i).HostAddress.ToString.CompareTo(targetDevices(i + 1).HostAddress.ToString()) = 0 Then

                                ' 処理（主回線）
                                m_eVLAN = CDevice.VLANCase.Both
                                ' The delegate runs on a thread pool thread, so all devices start
                                ' without waiting for each other. The host address is passed as the
                                ' state so the callback can find the rows even if the write fails.
                                m_VLANList.Item(Convert.ToString(targetDevices(i).HostAddress)) = m_eVLAN
                                ' m_VLANList is filled before BeginInvoke, so updateLoadProgress
                                ' already finds Both when the first progress report for this host
                                ' arrives.
                                result = asyncMethod.BeginInvoke(targetDevices(i), m_eVLAN, AddressOf endWriteToDeviceCallback, Convert.ToString(targetDevices(i).HostAddress))

                                ' 処理（副回線）
                                i = i + 1 '@ TypeOfNetwork=NW2 は 次の処理で行うので、次へスキップ
                                ' i was raised by one and Continue For raises it again, so the
                                ' loop resumes after the NW2 entry, which this Both write already
                                ' covers.
                                Continue For
                            Else
                                m_eVLAN = CDevice.VLANCase.Main
                            End If
                        Else
                            m_eVLAN = CDevice.VLANCase.Main
                        End If

                        ' VLAN専用回線
                    ElseIf targetDevices(i).TypeOfNetwork = "NW1" Then
                        m_eVLAN = CDevice.VLANCase.Main

                        ' VLAN専用回線(副)
                    ElseIf targetDevices(i).TypeOfNetwork = "NW2" Then
                        ' A lone NW2 entry, one not paired with the entry before it, is written as
                        ' Sub.
                        m_eVLAN = CDevice.VLANCase.Sub

                        ' ネットワークなし
                    ElseIf targetDevices(i).TypeOfNetwork = "-" Then
                        ' An entry whose type is "-" is written as Non.
                        m_eVLAN = CDevice.VLANCase.Non
                    End If

                    '主回線、副回線以外の場合
                    m_VLANList.Item(Convert.ToString(targetDevices(i).HostAddress)) = m_eVLAN
                    ' The host address is both the key of m_VLANList and the async state that
                    ' endWriteToDeviceCallback reads back.
                    result = asyncMethod.BeginInvoke(targetDevices(i), m_eVLAN, AddressOf endWriteToDeviceCallback, Convert.ToString(targetDevices(i).HostAddress))
                Next
            End If
            Return False
        End Function

        Public Event OnChangeDeviceManagementInfo(ByVal deviceManagementInfo As CDeviceManagementInfo) Implements IWizardPanel.OnChangeDeviceManagementInfo

        ''' <summary>
        ''' Runs on a pool thread, once per started write. It builds the write data from the source
        ''' device, sets the destination's address, credentials and options on a CBulkCopyWrite,
        ''' then runs Execute and returns the accessor. If an exception occurs before the accessor
        ''' exists, Nothing is returned and the callback marks the rows as failed. If Execute itself
        ''' throws, the accessor is still returned and its Result decides the row.
        ''' </summary>
        Private Function startWriteToDevice(ByVal _DeviceInfo As CDeviceManagementInfo _
                                            , ByVal _VLANCase As CDevice.VLANCase) As CAbstractMfpAccess

            Dim mfpAccess As CAbstractMfpAccess = Nothing
            Dim targetDevice As CDevice
            Dim exAuthentication As Boolean, exAddressBook As Boolean, exAdministrator As Boolean, exCustomAll As Boolean

            ' This runs outside the Try, so an exception here surfaces at EndInvoke and is handled
            ' by the callback's Catch, which marks the rows as failed.
            targetDevice = DataConvert.CMakeWriteData.MakeDataFowWrite(m_WizardSetting.SourceDeviceV30B)
            targetDevice.HostAddress = _DeviceInfo.HostAddress
            targetDevice.SysObjectId = _DeviceInfo.SysObjectId

            ' 実行フラグ
            exAuthentication = m_WizardSetting.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.Authentication).DoLoad
            exAddressBook = m_WizardSetting.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.AddressBook).DoLoad
            exAdministrator = m_WizardSetting.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.Administrator).DoLoad
            exCustomAll = m_WizardSetting.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.CustomAll).DoLoad

            Try

                ' カルチャ設定
                Threading.Thread.CurrentThread.CurrentUICulture = culture

                ' Each write gets its own Copy of the source device and of AppOption (below), so
                ' the parallel writers do not share one object.
                mfpAccess = New CBulkCopyWrite(m_WizardSetting.SourceDeviceV30B.Copy, m_LogFolder, exAuthentication, exAddressBook, exAdministrator, exCustomAll, _VLANCase)

                mfpAccess.HostAddress = _DeviceInfo.HostAddress
                mfpAccess.RegisteredMfpName = _DeviceInfo.RegisterName
                mfpAccess.AdminPassword = _DeviceInfo.AdminInfo.Password
                mfpAccess.OapUserName = _DeviceInfo.OpenApiInfo.OpenApiUserName
                mfpAccess.OapPassword = _DeviceInfo.OpenApiInfo.OpenApiPassword
                mfpAccess.TargetDevice = targetDevice
                ' 監査ログに,nearfullログを含む場合に動作を止める 2011/09/26
                mfpAccess.AbortWithAuditLogNearFull = Not m_WizardSetting.AppOption.BulkFunctionLogNearFullGoNext
                ' 進捗状況表示に必要
                AddHandler mfpAccess.OnProgressEvent, AddressOf MfpAccess_OnProgress
                ' 処理開始通知
                RaiseEvent OnDeviceLockEvent(_DeviceInfo, False)
                ' The start notifications are raised from this pool thread, while the matching
                ' completion events in updateLoadResult are raised on the UI thread.
                RaiseEvent OnDeviceAccessEvent(_DeviceInfo, False, 0, String.Empty, String.Empty)
                ' アプリケーション動作設定
                mfpAccess.AppOption = m_WizardSetting.AppOption.Copy
                mfpAccess.SysOID = _DeviceInfo.SysObjectId
                mfpAccess.Execute()

            Catch ex As Exception

            End Try

            Return mfpAccess
        End Function

        ''' <summary>
        ''' Runs on a pool thread when a write ends. EndInvoke returns the accessor or throws what
        ''' startWriteToDevice threw. A Nothing accessor or an exception marks the host as failed.
        ''' Otherwise the log path is recorded and updateLoadResult is posted to the UI thread.
        ''' </summary>
        Private Sub endWriteToDeviceCallback(ByVal ar As IAsyncResult)
            Dim del As New updateLoadResultDelegate(AddressOf updateLoadResult)
            Dim _ar2 As IAsyncResult
            ' AsyncState is the host address passed as the fourth argument to BeginInvoke in
            ' DoNext.
            Dim hostAddress As String = Convert.ToString(ar.AsyncState)
            Try
                ' The IAsyncResult given to a delegate's completion callback is a remoting
                ' AsyncResult, which holds the delegate that must be used for EndInvoke.
                Dim asyncMethod As MfpAccessAsyncDelegate = CType(CType(ar, System.Runtime.Remoting.Messaging.AsyncResult).AsyncDelegate, MfpAccessAsyncDelegate)
                Dim abstractMfpAccess As CAbstractMfpAccess = asyncMethod.EndInvoke(ar)
                If abstractMfpAccess Is Nothing Then
                    _ar2 = Me.BeginInvoke(New markLoadErrorDelegate(AddressOf markLoadError), hostAddress)
                    Return
                End If

                SyncLock m_LogFileNameList.SyncRoot
                    ' The path is the log folder plus a backslash plus the accessor's log file
                    ' name, keyed by its host address. A later write for the same address replaces
                    ' the entry.
                    m_LogFileNameList.Item(abstractMfpAccess.HostAddress) = m_LogFolder & "\" & abstractMfpAccess.LogFileName
                End SyncLock

                ' 結果は別スレッドから受け取る
                _ar2 = Me.BeginInvoke(del, abstractMfpAccess)
            Catch ex As Exception
                Try
                    ' The inner Try keeps an exception from BeginInvoke, such as one raised when
                    ' the control's handle is no longer available, from escaping the pool thread.
                    _ar2 = Me.BeginInvoke(New markLoadErrorDelegate(AddressOf markLoadError), hostAddress)
                Catch
                End Try
            End Try

        End Sub

        Private Delegate Sub markLoadErrorDelegate(ByVal hostAddress As String)

        ''' <summary>
        ''' Runs on the UI thread. Every setting entry and every row with this host address is
        ''' marked as failed, so both rows of a Both pair end together. That lets
        ''' IsLoadProcessAllEnd finish.
        ''' </summary>
        Private Sub markLoadError(ByVal hostAddress As String)
            For Each dvcManageInfo As CDeviceManagementInfo In m_WizardSetting.TargetDeviceManagementInfoList
                If hostAddress.Equals(dvcManageInfo.HostAddress) Then
                    dvcManageInfo.ResultStatus = CDeviceManagementInfo.EResultStatus.Error
                End If
            Next
            For Each lvItem As ListViewItem In lstDevice.Items
                If hostAddress.Equals(Convert.ToString(lvItem.Tag)) Then
                    lvItem.Text = My.Resources.DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_CommonCompleteError
                    lvItem.StateImageIndex = IMG_INDEX_ERROR
                End If
            Next
        End Sub

        Private Delegate Sub OnCloseEventDelegate()

        Private Delegate Sub updateDisplayDelegate()

        Private Delegate Sub updateDisplayDelegate2(ByVal index As Integer)

        ''' <summary>
        ''' Runs on the UI thread for each finished accessor. The completion and unlock events are
        ''' raised for every setting entry with this host address. Only on success is the status set
        ''' to Success and OnChangeDeviceManagementInfo raised. Every matching row then gets the
        ''' success or error text and icon.
        ''' </summary>
        Private Sub updateLoadResult(ByVal _AbstractMfpAccess As CAbstractMfpAccess)
            Dim hostAddress As String = _AbstractMfpAccess.HostAddress
            Dim result As Boolean = _AbstractMfpAccess.Result
            Dim retry As Integer = 0
            Dim message As String = ""
            Dim detail As String = ""
            Dim dvcManageInfo As CDeviceManagementInfo
            Dim lvItem As ListViewItem


            For Each dvcManageInfo In m_WizardSetting.TargetDeviceManagementInfoList

                If hostAddress.Equals(dvcManageInfo.HostAddress) Then
                    If Not result Then
                        ' The result code passed with OnDeviceAccessEvent is -3 for a failed write
                        ' and 0 for a successful one; the detail is always empty.
                        retry = -3
                        message = My.Resources.DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_CommonCompleteError
                    Else
                        retry = 0
                        message = My.Resources.DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_CommonCompleteSuccess
                    End If

                    ' 書込み完了通知
                    RaiseEvent OnDeviceAccessEvent(dvcManageInfo, True, retry, message, detail)
                    RaiseEvent OnDeviceLockEvent(dvcManageInfo, True)
                    If result Then
                        dvcManageInfo.ResultStatus = CDeviceManagementInfo.EResultStatus.Success
                        RaiseEvent OnChangeDeviceManagementInfo(dvcManageInfo)
                    Else
                        dvcManageInfo.ResultStatus = CDeviceManagementInfo.EResultStatus.Error
                    End If

                End If
            Next

            ' No Exit For, so both rows of a main/sub pair (same Tag) get the final state.
            For Each lvItem In lstDevice.Items
                If hostAddress.Equals(Convert.ToString(lvItem.Tag)) Then
                    If result Then
                        lvItem.Text = My.Resources.DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_CommonCompleteSuccess
                        lvItem.StateImageIndex = Me.IMG_INDEX_SUCCESS
                    Else
                        lvItem.Text = My.Resources.DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_CommonCompleteError
                        lvItem.StateImageIndex = Me.IMG_INDEX_ERROR
                    End If
                End If
            Next

        End Sub

        Private Delegate Sub updateProgressDelegate(ByVal index As Integer, ByVal percentage As Integer)


        ''' <summary>
        ''' Raised from worker threads. BeginInvoke posts the update without blocking the worker, so
        ''' the write keeps going while the UI catches up.
        ''' </summary>
        Private Sub MfpAccess_OnProgress(ByVal hostAddress As String, ByVal progressValue As Double)
            Dim progressDelegate As New updateLoadProgressDelegate(AddressOf updateLoadProgress)
            Me.BeginInvoke(progressDelegate, hostAddress, progressValue)

        End Sub

        ''' <summary>
        ''' Shows the percentage on the first row with this host address. For a Both write the next
        ''' row, the NW2 row that updateListView placed right after it, is updated as well. 7.6
        ''' gives "8", padded to " 8"; 100 stays "100".
        ''' </summary>
        Private Sub updateLoadProgress(ByVal hostAddress As String, ByVal progressValue As Double)
            Dim lvItem As ListViewItem

            For Each lvItem In lstDevice.Items
                If hostAddress.Equals(Convert.ToString(lvItem.Tag)) Then
                    lvItem.Text = String.Format(m_strStatus_1, progressValue.ToString("0").PadLeft(2))
                    lvItem.StateImageIndex = IMG_INDEX_PROCESS
                    Select Case CType(m_VLANList.Item(hostAddress), CDevice.VLANCase)
                        Case CDevice.VLANCase.Both
                            lstDevice.Items(lvItem.Index + 1).Text = String.Format(m_strStatus_1, progressValue.ToString("0").PadLeft(2))
                            lstDevice.Items(lvItem.Index + 1).StateImageIndex = IMG_INDEX_PROCESS
                    End Select
                    ' Exit For is needed here: without it, the NW2 row that shares the Tag would
                    ' be matched again and would try to update the row after it.
                    Exit For
                End If
            Next
        End Sub

        ''' <summary>
        ''' Polled once a second. Nothing happens until every row has left the wait and process
        ''' states. The timer is then stopped so this runs once, and the log table is handed on.
        ''' </summary>
        Private Sub ObserverTimer_Tick(ByVal sender As Object, ByVal e As EventArgs)
            If Me.IsLoadProcessAllEnd() Then
                ObserverTimer.Stop()


                m_WizardSetting.LogFileNameTalbe = m_LogFileNameList

                m_NextEnable = True
                RaiseEvent OnButtonEnableChanged()

                If lstDevice.Items.Count > 0 Then
                    lstDevice.Items(0).Selected = True
                End If

                lstDevice.Focus() ' フォーカスをセットしないとイベント捉えない

                ' DoEvents lets the pending repaint and focus messages run before OnNextEvent
                ' replaces this panel.
                Windows.Forms.Application.DoEvents()

                ' 次ページへ遷移
                RaiseEvent OnNextEvent()
            End If
        End Sub

        ' 処理がまだ行なわれるものがあるか？
        Private Function IsLoadProcessAllEnd() As Boolean
            ' Any row still waiting or in process counts as unfinished. An empty list therefore
            ' counts as finished, so the first tick moves on at once.
            For Each lvItem As ListViewItem In lstDevice.Items
                ' 処理中
                If lvItem.StateImageIndex = IMG_INDEX_PROCESS Then
                    Return False
                End If
                ' 処理待ち中
                If lvItem.StateImageIndex = IMG_INDEX_WAIT Then
                    Return False
                End If
            Next
            ' 全ての処理が終わっている
            Return True
        End Function

        ' 処理がすべて成功しているか？
        Private Function IsLoadResultAllSuccess() As Boolean
            ' Only an all-success list returns True; an empty list also returns True.
            For Each lvItem As ListViewItem In lstDevice.Items
                ' 処理中
                If lvItem.StateImageIndex <> IMG_INDEX_SUCCESS Then
                    Return False
                End If
            Next
            ' 全ての処理が成功している
            Return True
        End Function


        Public Event OnDeviceAccessEvent(ByVal deviceInfo As CDeviceManagementInfo, ByVal done As Boolean, ByVal result As Integer, ByVal message As String, ByVal detail As String) Implements IWizardPanel.OnDeviceAccessEvent

        Public Event OnDeviceLockEvent(ByVal deviceInfo As CDeviceManagementInfo, ByVal done As Boolean) Implements IWizardPanel.OnDeviceLockEvent

#End Region

        Public Sub RefreshListView() Implements IWizardPanel.RefreshListView

        End Sub
        ''' <summary>
        ''' Its signature matches startWriteToDevice, so BeginInvoke and EndInvoke run that method
        ''' on a pool thread and hand its accessor back to endWriteToDeviceCallback.
        ''' </summary>
        Public Delegate Function MfpAccessAsyncDelegate(ByVal _DeviceInfo As CDeviceManagementInfo _
                                                        , ByVal _VLANCase As CDevice.VLANCase) As CAbstractMfpAccess

        Public Delegate Sub updateLoadProgressDelegate(ByVal hostAddress As String, ByVal progressValue As Double)

        Public Delegate Sub updateLoadResultDelegate(ByVal device As CAbstractMfpAccess)

        ''' <summary>The device list's columns: the row's status, then the device's names, network and address.</summary>
        Private Sub initDeviceListView()
            ' The column names given here are the ones updateListView's Select Case can fill. The
            ' first name labels the status column that holds the row's text.
            m_ListViewControl = CGuiUtility.InitListView(lstDevice, "SelectStatus", "GroupName", "RegisterName", "TypeOfNetwork", "SysName", "HostAddress", "ModelName")
            ' The sort handler is added here rather than in the designer code, so sorting becomes
            ' available once the list has been set up.
            AddHandler lstDevice.ColumnClick, AddressOf listView_ColumnClick
        End Sub

    End Class

End Namespace
