' A wizard page that writes an encrypted configuration file to every device in the wizard's device
' list at once, and shows each device's progress and outcome in a list. On load it builds one row
' per device, tagged with the device's MAC address, and then starts one BackgroundWorker per
' device. Each worker encrypts the wizard's RowFile with that device's admin password and hands it
' to a CWriteConfigFileSetting. Progress and results come back through Invoke onto the UI thread,
' which updates the row and removes the device from myRunningHush. When that table is empty, the
' page stores the devices and rebuilt maintenance data in WizardSetting, sets its title and
' enables Next and the log button.
Imports System.Drawing.Text
Imports DRADEVIO.bt.psa.PluginFunction.BulkConfigFileSetting.Library
Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports System.ComponentModel
Imports DRADEVIO.bt.psa.v2.Library.GUI.ListViewLibrary
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v3.Library.Sdk2Com
Imports DRADEVIO.bt.psa.v3.Library.Sdk2Com.Sequence
Imports DRADEVIO.bt.psa.v3.Library.Sdk2Com.BulkCertificate
Imports DRADEVIO.bt.psa.v3.DataObjectV30B
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting
Imports DRADEVIO.bt.Library.UserAuth.CardPluginLibrary.CryptoController
Namespace GUI
Public Class WriteConfigDataResult
    Implements IWizardPanel

#Region "Constructor"
    Public Sub New()
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        CFormUtility.InitFont(Controls)

        ' Until every write has ended the page title reads the Status_Writing message;
        ' EndProgressValue replaces it once the last device finishes.
        myCaptionTitle = CResourceUtility.GetResourceMessage("Status_Writing")
    End Sub
#End Region
#Region "Common"
    Public Sub AddColonMark() Implements IWizardPanel.AddColonMark
        CFormUtility.AddColonMark(New Control() {lblDeviceList_Acs})
    End Sub

    Public ReadOnly Property CaptionCancel() As String Implements IWizardPanel.CaptionCancel
        Get
            ' No Cancel caption is shown; with EnableBack and EnableCancel both False, Next is the
            ' only way off this page once writing ends.
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property CaptionNext() As String Implements IWizardPanel.CaptionNext
        Get
            Return CResourceUtility.GetResourceMessage("Button_Complete")
        End Get
    End Property

    Public ReadOnly Property CaptionTitle() As String Implements IWizardPanel.CaptionTitle
        Get
            Return myCaptionTitle
        End Get
    End Property

    ''' <summary>
    ''' Backs EnableNext and is changed only by setEnableBotton: False while devices are being
    ''' written, True once all have ended.
    ''' </summary>
    Dim m_NextEnable As Boolean

    Public Function DoCancel() As Boolean Implements IWizardPanel.DoCancel
        '実行しない
        Return False
    End Function

    Public Function DoNext() As Boolean Implements IWizardPanel.DoNext
        ' Next needs no work here, because the results are already stored in WizardSetting when
        ' the last device ends.
        Return True
    End Function

    Public ReadOnly Property EnableBack() As Boolean Implements IWizardPanel.EnableBack
        Get
            '実行しない
            Return False
        End Get
    End Property

    Public ReadOnly Property EnableCancel() As Boolean Implements IWizardPanel.EnableCancel
        Get
            '実行しない
            Return False
        End Get
    End Property

    Public ReadOnly Property EnableNext() As Boolean Implements IWizardPanel.EnableNext
        Get
            Return m_NextEnable
        End Get
    End Property

    Public ReadOnly Property NextButtonToolTip() As String Implements IWizardPanel.NextButtonToolTip
        Get
            Return CResourceUtility.GetResourceMessage("Button_Complete_ToolTip")
        End Get
    End Property

    Public Event OnBackEvent() Implements IWizardPanel.OnBackEvent

    Public Event OnButtonEnableChanged() Implements IWizardPanel.OnButtonEnableChanged

    Public Event OnChangeDeviceManagementInfo As IWizardPanel.OnChangeDeviceManagementInfoEventHandler _
    Implements IWizardPanel.OnChangeDeviceManagementInfo

    ''' <summary>
    ''' Raised with IsAccessCompleted False from the worker thread when a device's write starts, and
    ''' with True and a result code from the UI thread when it ends.
    ''' </summary>
    Public Event OnDeviceAccessEvent(
    ByVal DeviceManagementInfo As CDeviceManagementInfo,
    ByVal IsAccessCompleted As Boolean,
    ByVal ResultCode As Integer,
    ByVal ResultTitle As String,
    ByVal ResultMessage As String) Implements IWizardPanel.OnDeviceAccessEvent

    ''' <summary>
    ''' Raised with IsUnlock False just before a device is written, and with True from
    ''' EndProgressValue's Finally once its result has been handled.
    ''' </summary>
    Public Event OnDeviceLockEvent(
    ByVal DeviceManagementInfo As CDeviceManagementInfo,
    ByVal IsUnlock As Boolean) _
    Implements IWizardPanel.OnDeviceLockEvent

    Public Event OnNextEvent() Implements IWizardPanel.OnNextEvent

    ''' <summary>
    ''' UI culture captured on the UI thread at load and applied to each worker thread, so resource
    ''' messages built there use the same language.
    ''' </summary>
    Private culture As System.Globalization.CultureInfo

    ''' <summary>
    ''' Must be set before Load, which reads its device list, log folder, list settings and
    ''' management info.
    ''' </summary>
    Private m_WizardSetting As CWizardSetting

    Public Property WizardSetting() As CWizardSetting Implements IWizardPanel.WizardSetting
        Get
            Return m_WizardSetting
        End Get
        Set(ByVal Value As CWizardSetting)
            m_WizardSetting = Value
        End Set
    End Property
#End Region
#Region "WriteConfigDataResult_Load"
    Private m_ListViewControl As CListViewControl
    ''' <summary>
    ''' Stays -1 until a column header is clicked.
    ''' </summary>
    Private m_SortColumn As Integer = -1
    Private m_LogFolder As String
#End Region

#Region "Member variables"
    ''' <summary>
    ''' Devices whose write has not yet ended, keyed by MAC address with the host address as value;
    ''' the page treats all writes as finished when this is empty.
    ''' </summary>
    Private myRunningHush As Hashtable
    Private m_DeviceList As CDeviceList
    ''' <summary>
    ''' Status-column format for progress; for example, 7 becomes " 7%" and 100 becomes "100%".
    ''' </summary>
    Private m_strStatus_1 As String = "{0}%"

    ''' <summary>
    ''' Maps host address to log file name; filled as each device ends and read by the log button.
    ''' </summary>
    Private m_LogFileNameList As Hashtable = New Hashtable
    ''' <summary>
    ''' These signatures are used with Invoke to run progress and completion updates on the UI
    ''' thread.
    ''' </summary>
    Public Delegate Sub updateLoadProgressDelegate(ByVal hostAddress As String, ByVal progressValue As Double)
    Public Delegate Sub FinishLoadProgressDelegate(ByVal result As CCertificateSettingResult)
    ''' <summary>
    ''' AND of every device's IsSuccess; a single failure makes the final title report an abnormal
    ''' end.
    ''' </summary>
    Private myIsSuccess As Boolean = True

    Private myCaptionTitle As String = ""
#End Region

#Region "Method - WriteConfigDataResult_Load"
    ''' <summary>
    ''' Order matters: columns must be set up before rows are filled, and rows tagged by MAC must
    ''' exist before writes start, because progress and results find their row by that tag.
    ''' </summary>
    Private Sub WriteConfigDataResult_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CResourceUtility.SetResource(Me, Me.ToolTip1, Nothing)
        Me.ctmShowLog.Name = "ctmShowLog"
        CResourceUtility.SetResourceContext(Me, Me.ctmWriteResult)

        Dim ci As CultureInfo = New CultureInfo(CultureInfo.CurrentUICulture.Name)
        Try
            culture = ci
        Catch ex As Exception

        End Try

        Me.chkContinue.Visible = False
        Me.lblListCount.Visible = False

        initListView()

        m_DeviceList = m_WizardSetting.DeviceList
        m_LogFolder = m_WizardSetting.LogFolder

        ' Reset so that a reload starts with no recorded failure.
        myIsSuccess = True

        showDeviceManagementInfoCollection()

        setCurrentSetting()
    End Sub

    ''' <summary>
    ''' Sets up the columns of Me.ltvDeviceList: the status column first (its text is the row's own), then
    ''' the device-list columns of the wizard's settings, each titled by its Column_ resource.
    ''' </summary>
    Private Sub initListView()
        m_ListViewControl = m_WizardSetting.DeviceListSetting.DeviceListListSetting
        m_ListViewControl.ListViewColumnDefineCollection.Insert(0, New CListViewColumnDefine("SelectStatus", "", 100))
        For Each column As CListViewColumnDefine In m_ListViewControl.ListViewColumnDefineCollection
            ' A column named X takes its title from resource Column_X; for example, HostAddress
            ' uses Column_HostAddress and the status column uses Column_SelectStatus.
            column.Title = CResourceUtility.GetResourceMessage("Column_" & column.ColumnName)
        Next
        m_ListViewControl.InitListView(Me.ltvDeviceList)
        ' Sorting is handed to CListViewControl on each header click.
        AddHandler Me.ltvDeviceList.ColumnClick, AddressOf listView_ColumnClick
    End Sub

    Private Sub listView_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs)
        Me.m_SortColumn = e.Column
        Me.m_ListViewControl.SortColumn(Me.m_SortColumn)
    End Sub

    ''' <summary>
    ''' Linear search of the wizard's target list by exact host address; the first match wins, and
    ''' Nothing is returned if none matches.
    ''' </summary>
    Private Function getManagementInfobyHostAddress(ByVal hostAddress As String) As CDeviceManagementInfo
        For Each deviceManagementInfo As CDeviceManagementInfo In Me.m_WizardSetting.TargetDeviceManagementInfoList
            If hostAddress.Equals(deviceManagementInfo.HostAddress) Then
                Return deviceManagementInfo
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Builds one row per device in m_DeviceList, in list order. Each device's host address is
    ''' expected to match an entry in TargetDeviceManagementInfoList, because the column values are
    ''' read from that entry.
    ''' </summary>
    Private Sub showDeviceManagementInfoCollection()
        Dim deviceManagementInfo As CDeviceManagementInfo
        Dim listItems As ArrayList = New ArrayList()
        Dim i As Integer = 0

        Dim listViewColumnDefineCollection As CListViewColumnDefineCollection = _
            Me.m_ListViewControl.ListViewColumnDefineCollection.GetDisplayColumnDefineCollection()

        Me.ltvDeviceList.Items.Clear()

        Dim value As String = ""
        Dim device As v3.DataObjectV30B.CDevice
        Dim j As Integer
        For Each device In m_DeviceList
            deviceManagementInfo = Me.getManagementInfobyHostAddress(device.HostAddress)

            Dim listItem As ListViewItem = New ListViewItem()
            listItem.Tag = device.MacAddress
            For j = 0 To listViewColumnDefineCollection.Count - 1
                ' The status column falls to Case Else and stays blank until progress arrives;
                ' DeleteCount and AppendCount are counted from the wizard's MaintenanceDevice for
                ' this host.
                Select Case listViewColumnDefineCollection(j).ColumnName
                    Case "GroupName"
                        value = deviceManagementInfo.GroupName
                    Case "RegisterName"
                        value = deviceManagementInfo.RegisterName
                    Case "SysName"
                        value = deviceManagementInfo.SysName
                    Case "HostAddress"
                        value = deviceManagementInfo.HostAddress
                    Case "ModelName"
                        value = deviceManagementInfo.ModelName
                    Case "DeleteCount"
                        value = CMaintenanceDataUtility.GetCountDeleteExCert(m_WizardSetting.MaintenanceDevice, deviceManagementInfo.HostAddress).ToString
                    Case "AppendCount"
                        value = CMaintenanceDataUtility.GetCountAppendExCert(m_WizardSetting.MaintenanceDevice, deviceManagementInfo.HostAddress).ToString
                    Case Else
                        value = ""
                End Select
                ' Column 0 fills the item's own Text and later columns are added as subitems, so
                ' subitem order follows the display column order.
                If j = 0 Then
                    listItem.Text = value
                Else
                    listItem.SubItems.Add(value)
                End If
            Next

            i = i + 1
            listItems.Add(listItem)
        Next

        ' Rows are collected first and added with a single AddRange; with no devices the array is
        ' empty and nothing is added.
        Dim items(listItems.Count - 1) As ListViewItem
        For j = 0 To listItems.Count - 1
            items(j) = CType(listItems(j), ListViewItem)
        Next
        Me.ltvDeviceList.Items.AddRange(items)
    End Sub

    Dim IsRead As Boolean
    ''' <summary>
    ''' Results are applied through Invoke on the UI thread, and this loop also runs there. So no
    ''' result can be handled, and the table cannot reach zero, until every device has been entered.
    ''' </summary>
    Private Sub setCurrentSetting()
        ' IsRead picks the failure code in EndProgressValue: -2 when True, -3 when False.
        IsRead = False
        setEnableBotton(False)
        If IsNothing(myRunningHush) Then
            myRunningHush = New Hashtable
        Else
            myRunningHush.Clear()
        End If
        Dim device As v3.DataObjectV30B.CDevice
        For Each device In m_DeviceList
            startWriteToDevice(device)
        Next
    End Sub

    Private Sub startWriteToDevice(ByVal _Device As v3.DataObjectV30B.CDevice)
        ' The worker is given the device built by MakeWriteExCertInfoDevice from the list device
        ' and the wizard's maintenance data.
        Dim _setWorker As v3.DataObjectV30B.CDevice = CMaintenanceDataUtility.MakeWriteExCertInfoDevice(_Device, Me.m_WizardSetting.MaintenanceDevice)

        Dim Manage As CDeviceManagementInfo = getManagementInfobyHostAddress(_setWorker.HostAddress)
        Dim backgroundWorker As BackgroundWorker
        backgroundWorker = New BackgroundWorker()
        backgroundWorker.WorkerReportsProgress = True
        backgroundWorker.WorkerSupportsCancellation = True
        ' Only DoWork is hooked here; progress and completion come from the
        ' CWriteConfigFileSetting's own events, which are wired in WriteBG_DoWork.
        AddHandler backgroundWorker.DoWork, AddressOf WriteBG_DoWork
        ' Entered before RunWorkerAsync, so the entry already exists when this device's result is
        ' handled.
        myRunningHush.Item(Manage.MacAddress) = Manage.HostAddress
        backgroundWorker.RunWorkerAsync(_setWorker)

    End Sub
    ''' <summary>
    ''' Runs on a worker thread; anything that touches controls goes through updateProgress or
    ''' updateResult.
    ''' </summary>
    Private Sub WriteBG_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs)

        Dim _Device As v3.DataObjectV30B.CDevice = CType(e.Argument, v3.DataObjectV30B.CDevice)
        Dim Manage As CDeviceManagementInfo = getManagementInfobyHostAddress(_Device.HostAddress)

        ' Identity fields are taken from the management info, so the MAC used in progress, results
        ' and the running table matches the row tags and the table keys.
        _Device.MacAddress = Manage.MacAddress
        _Device.SysObjectId = Manage.SysObjectId
        _Device.HostAddress = Manage.HostAddress

        Try
            Thread.CurrentThread.CurrentUICulture = Me.culture

            Dim _setWorker As CAbstractMfpAccessBG = New CWriteConfigFileSetting(
                CType(sender, BackgroundWorker), _
            Me.m_LogFolder _
            )

            _setWorker.HostAddress = _Device.HostAddress
            _setWorker.RegisteredMfpName = Manage.RegisterName
            _setWorker.AdminPassword = Manage.AdminInfo.Password
            _setWorker.OapUserName = Manage.OpenApiInfo.OpenApiUserName
            _setWorker.OapPassword = Manage.OpenApiInfo.OpenApiPassword
            _setWorker.TargetDevice = _Device

            ' cfgData receives the bytes CreateMfpEnpryptoConfig makes from the wizard's RowFile
            ' and this device's admin password, so each device gets its own encrypted copy.
            Dim cfgData As Byte() = Nothing
            Dim eSecProcess As New CCryptoController
            ' If encryption fails, nothing is written; the Catch below ends the device as failed.
            If Not eSecProcess.CreateMfpEnpryptoConfig(Me.m_WizardSetting.RowFile, _setWorker.AdminPassword, cfgData) Then
                Throw New InvalidOperationException("CreateMfpEnpryptoConfig failed")
            Else
                ' ConfigFile is sized to the encrypted length and filled by copy; for example,
                ' 1,024 bytes gives indexes 0 to 1023.
                ReDim _setWorker.ConfigFile(cfgData.Length - 1)
                System.Array.Copy(cfgData, _setWorker.ConfigFile, cfgData.Length)
            End If

            ' Both handlers are attached before Execute, so no progress or completion report is
            ' missed.
            AddHandler _setWorker.OnProgressChanged, AddressOf GetBG_ProgressChanged
            AddHandler _setWorker.OnRunWorkerCompleted, AddressOf GetBG_RunWorkerCompleted

            ' These events are raised from this worker thread, so their handlers run off the UI
            ' thread.
            RaiseEvent OnDeviceLockEvent(Manage, False)
            RaiseEvent OnDeviceAccessEvent(Manage, False, 0, "", "")

            _setWorker.Execute()
        Catch ex As Exception
            ' Any exception in lookup, encryption or Execute still sends a result for this device
            ' down the UI path, so its row ends and its running-table entry is removed.
            updateResult(New CCertificateSettingResult With {.Device = _Device})
        End Try

    End Sub
    Private Sub GetBG_ProgressChanged(ByVal sender As Object, ByVal e As ProgressChangedEventArgs)
        ' The write object reports the device as UserState, and its MAC picks the row.
        Dim mac As String = CType(e.UserState, v3.DataObjectV30B.CDevice).MacAddress
        updateProgress(mac, e.ProgressPercentage)
    End Sub
    Private Sub GetBG_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs)
        Dim result As CCertificateSettingResult = CType(e.Result, CCertificateSettingResult)
        updateResult(result)

    End Sub

    Private Sub updateProgress(ByVal mac As String, ByVal progressValue As Integer)
        ' Invoke blocks this worker until the UI thread has updated the row.
        Me.Invoke(New updateLoadProgressDelegate(AddressOf SetProgressValue), mac, progressValue)
    End Sub

    Private Sub SetProgressValue(ByVal mac As String, ByVal progressValue As Double)
        Dim item As ListViewItem
        For Each item In ltvDeviceList.Items
            If mac.Equals(System.Convert.ToString(item.Tag)) Then
                ' Only the first row whose MAC tag matches is updated.
                item.Text = String.Format(m_strStatus_1, progressValue.ToString("0").PadLeft(2))
                Exit For
            End If
        Next
    End Sub
    Private Sub updateResult(ByVal result As CCertificateSettingResult)
        ' Also synchronous; the worker continues only after the result has been applied.
        Me.Invoke(New FinishLoadProgressDelegate(AddressOf EndProgressValue), result)
    End Sub
    ''' <summary>
    ''' Attached only after every device has ended, so double-click and Enter open a log only then.
    ''' </summary>
    Private Sub ltvDeviceList_DoubleClick(ByVal sender As Object, ByVal e As EventArgs)
        Me.btnLog_Acs.PerformClick()
    End Sub

    Private Sub ltvDeviceList_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs)
        If e.KeyCode = Keys.Enter Then Me.btnLog_Acs.PerformClick()
    End Sub

    ''' <summary>
    ''' Follows the first selected row's MAC tag to its management info, then to its host address
    ''' and the file name stored at completion. That name is joined to the log folder with a
    ''' backslash, and the file is opened with its default program only if it exists.
    ''' </summary>
    Private Sub btnLog_Acs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLog_Acs.Click
        If Me.ltvDeviceList.SelectedItems.Count = 0 Then Exit Sub

        Dim info As CDeviceManagementInfo
        info = GetDeviceInfo(System.Convert.ToString(Me.ltvDeviceList.SelectedItems(0).Tag))

        Dim hostAddress As String = info.HostAddress
        Dim fileNameLogFile As String = System.Convert.ToString(Me.m_LogFileNameList.Item(hostAddress))

        Dim pathLogFile As String = Me.m_LogFolder + "\" + fileNameLogFile
        If File.Exists(pathLogFile) Then
            System.Diagnostics.Process.Start(pathLogFile)
        End If
    End Sub

    ''' <summary>
    ''' Runs on the UI thread for each device result, success or failure. It updates the row,
    ''' records the log file, removes the device from the running table and folds its outcome into
    ''' myIsSuccess. The call that empties the table also publishes the results to WizardSetting and
    ''' enables the page.
    ''' </summary>
    Private Sub EndProgressValue(ByVal result As CCertificateSettingResult)

        Dim macAddress As String = result.Device.MacAddress
        Dim code_result As Integer = 0
        Dim msg_result As String = ""
        Dim count As Integer
        Dim listViewColumnDefineCollection As CListViewColumnDefineCollection = _
            Me.m_ListViewControl.ListViewColumnDefineCollection.GetDisplayColumnDefineCollection()

        Dim info As CDeviceManagementInfo = Nothing

        Try
            Dim item As ListViewItem
            Dim newExternalCertificateInfoList As CExternalCertificateInfoList
            For Each item In Me.ltvDeviceList.Items
                If macAddress.Equals(System.Convert.ToString(item.Tag)) Then
                    info = GetDeviceInfo(macAddress)

                    ' The result device is appended to m_DeviceList, which is later stored in
                    ' WizardSetting and used to rebuild the maintenance data.
                    Me.m_DeviceList.Add(result.Device)
                    Me.m_LogFileNameList.Item(info.HostAddress) = result.LogFile

                    If Not IsNothing(myRunningHush) Then
                        If myRunningHush.ContainsKey(info.MacAddress) Then
                            myRunningHush.Remove(info.MacAddress)
                        End If
                    End If

                    ' For example, True And False leaves myIsSuccess False for the rest of the
                    ' run.
                    myIsSuccess = myIsSuccess And result.IsSuccess

                    If result.IsSuccess Then
                        code_result = 0
                        msg_result = CResourceUtility.GetResourceMessage("CommonCompleteSuccess")
                        item.Text = CResourceUtility.GetResourceMessage("ConstSuccessLabel")
                        newExternalCertificateInfoList = result.Device.DeviceDataB02.DeviceAdminSetting.ExternalCertificateInfoList

                        For count = 0 To listViewColumnDefineCollection.Count - 1

                        Next
                    Else

                        ' Success reports 0 and failure reports -2 or -3; the code and message go
                        ' to OnDeviceAccessEvent in Finally.
                        If IsRead Then
                            code_result = -2
                        Else
                            code_result = -3
                        End If
                        msg_result = CResourceUtility.GetResourceMessage("CommonCompleteError")

                        item.Text = CResourceUtility.GetResourceMessage("Abnormal_End")

                    End If

                End If

            Next

            ' Only the handling of the last outstanding device reaches this block.
            If myRunningHush.Count = 0 Then
                'complete write all device configuration

                Me.m_WizardSetting.DeviceList = m_DeviceList

                ' Maintenance data is rebuilt from the target management list and the updated
                ' device list.
                Me.m_WizardSetting.MaintenanceDevice = CMaintenanceDataUtility.GetMaintenanceData( _
                   m_WizardSetting.TargetDeviceManagementInfoList, m_DeviceList)

                If Not myIsSuccess Then
                    myCaptionTitle = CResourceUtility.GetResourceMessage("Info_Finish_Write_WithAbnormalEnd")
                Else
                    myCaptionTitle = CResourceUtility.GetResourceMessage("BulkConfigFileSettingTitleWriteConfigDataResult")
                End If

                setEnableBotton(True)
                ' Selecting the first row lets the log button act at once.
                If Me.ltvDeviceList.Items.Count > 0 Then
                    Me.ltvDeviceList.Items(0).Selected = True
                End If
                ' Removing before adding keeps a single handler even if this block runs more than
                ' once.
                RemoveHandler ltvDeviceList.DoubleClick, AddressOf ltvDeviceList_DoubleClick
                AddHandler ltvDeviceList.DoubleClick, AddressOf ltvDeviceList_DoubleClick
                RemoveHandler ltvDeviceList.KeyUp, AddressOf ltvDeviceList_KeyUp
                AddHandler ltvDeviceList.KeyUp, AddressOf ltvDeviceList_KeyUp
                Me.chkContinue.Enabled = True
                ltvDeviceList.Focus()
            End If

        Catch ex As Exception
            ' The page can still be left once every device has ended.
            If myRunningHush.Count = 0 AndAlso Not m_NextEnable Then
                myCaptionTitle = CResourceUtility.GetResourceMessage("Info_Finish_Write_WithAbnormalEnd")
                setEnableBotton(True)
            End If
        Finally
            ' info stays Nothing when no row or management entry matches the MAC, and then no
            ' completion or unlock event is raised.
            If info IsNot Nothing Then
                RaiseEvent OnDeviceAccessEvent(info, True, code_result, msg_result, "")
                RaiseEvent OnDeviceLockEvent(info, True)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Linear search by exact MAC; returns Nothing when the target list is missing or has no match.
    ''' </summary>
    Private Function GetDeviceInfo(ByVal sMac As String) As CDeviceManagementInfo
        If IsNothing(Me.m_WizardSetting.TargetDeviceManagementInfoList) Then Return Nothing
        For Each item As CDeviceManagementInfo In Me.m_WizardSetting.TargetDeviceManagementInfoList
            If item.MacAddress.Equals(sMac) Then
                Return item
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' The single place that switches Next and the log button together and tells the wizard host
    ''' that button states changed.
    ''' </summary>
    Private Sub setEnableBotton(ByVal bEnable As Boolean)
        m_NextEnable = bEnable
        btnLog_Acs.Enabled = bEnable
        RaiseEvent OnButtonEnableChanged()
    End Sub

#End Region

    ''' <summary>
    ''' The context menu's log item reuses the log button's handler through PerformClick, which has
    ''' no effect while that button is disabled.
    ''' </summary>
    Private Sub ctmShowLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctmShowLog.Click
        Me.btnLog_Acs.PerformClick()
    End Sub
End Class
End Namespace
