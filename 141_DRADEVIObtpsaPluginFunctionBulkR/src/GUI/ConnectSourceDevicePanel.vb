' Reads the root certificate settings from each selected target device in parallel and shows
' per-device progress in a wizard panel. On Load it lists the selected devices and starts one
' BackgroundWorker per device, each running a CGetRootCertificateSetting sequence. Progress and
' completion callbacks come from worker threads and are marshalled to the UI thread with Invoke,
' which updates the list row whose Tag equals the device MAC. A hashtable keyed by MAC tracks
' reads still outstanding, and each finished read removes its key. When it empties, the collected
' devices and derived maintenance data are written back into the wizard setting and the buttons
' are re-enabled.
Imports DRADEVIO.bt.psa.v2.Library.GUI.ListViewLibrary
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.WizardEngine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v3.Library.Sdk2Com
Imports DRADEVIO.bt.psa.v3.DataObjectV30B
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting
Imports DRADEVIO.bt.psa.PluginFunction.BulkRootCertificateSetting.Library
Imports DRADEVIO.bt.psa.v3.Library.Sdk2Com.BulkCertificate

Namespace GUI
Public Class ConnectSourceDevicePanel
    Implements IWizardPanel
    ''' <summary>
    ''' The three button flags start disabled and change only in setEnableBotton; the wizard reads
    ''' them through the Enable properties after OnButtonEnableChanged.
    ''' </summary>
    Private m_NextEnable As Boolean = False
    Private m_BackEnable As Boolean = False
    Private m_CancelEnable As Boolean = False
    Private m_WizardSetting As CWizardSetting
    Private myTaskEnd As Boolean = False
    Private m_LogFolder As String
    ''' <summary>
    ''' SetProgressValue fills {0} with the rounded percentage padded to width 2, so 7 shows as "
    ''' 7%" and 100 as "100%".
    ''' </summary>
    Private m_strStatus_1 As String = "{0}%"
    Private m_ListViewControl As CListViewControl
    Private m_DeviceList As CDeviceList
    Private m_Title As String
    Public Event OnBackEvent As IWizardPanel.OnBackEventEventHandler Implements IWizardPanel.OnBackEvent
    Public Event OnButtonEnableChanged As IWizardPanel.OnButtonEnableChangedEventHandler Implements IWizardPanel.OnButtonEnableChanged
    Public Event OnChangeDeviceManagementInfo As IWizardPanel.OnChangeDeviceManagementInfoEventHandler Implements IWizardPanel.OnChangeDeviceManagementInfo
    Public Event OnDeviceAccessEvent As IWizardPanel.OnDeviceAccessEventEventHandler Implements IWizardPanel.OnDeviceAccessEvent
    Public Event OnDeviceLockEvent As IWizardPanel.OnDeviceLockEventEventHandler Implements IWizardPanel.OnDeviceLockEvent
    Public Event OnNextEvent As IWizardPanel.OnNextEventEventHandler Implements IWizardPanel.OnNextEvent
    ''' <summary>
    ''' Captured on the UI thread in Load and assigned to each worker thread, so resource lookups
    ''' there use the same UI language.
    ''' </summary>
    Dim culture As System.Globalization.CultureInfo
    ''' <summary>
    ''' Index of the last clicked column; -1 until a header is clicked.
    ''' </summary>
    Dim m_SortColumn As Integer = -1
    ''' <summary>
    ''' Maps MAC address to host address for every read still running; an empty table after a
    ''' removal means all reads have finished.
    ''' </summary>
    Private myRunningHush As System.Collections.Hashtable
    ''' <summary>
    ''' Set True before any worker starts, so a failed result here reports result code -2 rather
    ''' than -3.
    ''' </summary>
    Private IsRead As Boolean
    ''' <summary>
    ''' Accumulated OR of every success flag; setEnableBotton uses it alone to decide whether Next
    ''' is enabled.
    ''' </summary>
    Private myResult As Boolean = False
    ''' <summary>
    ''' Resource format string whose {0} receives the number of listed devices.
    ''' </summary>
    Private listCountLable As String = CResourceUtility.GetResourceMessage("Count_Device")
    Public Sub New()
        Me.InitializeComponent()
        CFormUtility.InitFont(Me.Controls)
    End Sub

    Public Sub AddColonMark() Implements IWizardPanel.AddColonMark
    End Sub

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

    Public ReadOnly Property CaptionTitle() As String Implements IWizardPanel.CaptionTitle
        Get
            Return m_Title
        End Get
    End Property

    ''' <summary>
    ''' Both DoCancel and DoNext return True unconditionally, so this panel never vetoes leaving it.
    ''' </summary>
    Public Function DoCancel() As Boolean Implements IWizardPanel.DoCancel
        Return True
    End Function

    Public Function DoNext() As Boolean Implements IWizardPanel.DoNext
        Return True
    End Function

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

    Public ReadOnly Property NextButtonToolTip() As String Implements IWizardPanel.NextButtonToolTip
        Get
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' The setting must be assigned before Load, because Load reads DeviceList,
    ''' TargetDeviceManagementInfoList and LogFolder from it.
    ''' </summary>
    Public Property WizardSetting() As CWizardSetting Implements IWizardPanel.WizardSetting
        Get
            updateData()
            Return m_WizardSetting
        End Get
        Set(ByVal value As CWizardSetting)
            m_WizardSetting = value
            updateDisplay()
        End Set
    End Property

    Private Sub updateDisplay()
    End Sub

    Private Sub updateData()

    End Sub
    ''' <summary>
    ''' Marks Alt+F4 as handled while the panel has focus.
    ''' </summary>
    Private Sub ConnectSourceDevicePanel_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        'ALT+F4 KEY
        If e.Alt AndAlso e.KeyCode = Keys.F4 Then
            e.Handled = True
        End If
    End Sub
    Public Sub SetStatusString(ByVal _text As String)

    End Sub

    'Form Onload Funtion
    Private Sub ConnectSourceDevicePanel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CResourceUtility.SetResource(Me, Nothing, Nothing)
        m_NextEnable = False

        m_Title = CResourceUtility.GetResourceMessage("BulkRootCertificateSettingConnectDestinationDevicePanel")

        ' Raised while all three flags are False, so the wizard disables its buttons for the
        ' duration of the reads.
        RaiseEvent OnButtonEnableChanged()

        myTaskEnd = False

        ' Must precede showDeviceManagementInfoCollection, which reads the column definitions from
        ' m_ListViewControl.
        initListView()

        Dim curCult As New System.Globalization.CultureInfo(System.Globalization.CultureInfo.CurrentUICulture.Name)
        Try
            culture = curCult
        Catch ex As Exception
        End Try
        m_DeviceList = m_WizardSetting.DeviceList
        ' Emptied before the reads start; each finished read, whether it succeeds or fails, adds
        ' one device to this list.
        m_DeviceList.Clear()
        showDeviceManagementInfoCollection()
        ' Read before getCurrentSetting because each worker passes the log folder to its sequence.
        Me.m_LogFolder = m_WizardSetting.LogFolder
        ' Get Instance
        getCurrentSetting()
    End Sub

    Private Sub initListView()
        ' The SelectStatus column shows the row Text (status or progress); the other columns are
        ' filled from device fields in display order.
        m_ListViewControl = CGuiUtility.InitListView(ltvDeviceList, "SelectStatus", "GroupName", "RegisterName", "SysName", "HostAddress", "ModelName")
        AddHandler ltvDeviceList.ColumnClick, AddressOf listView_ColumnClick
    End Sub

    Private Sub listView_ColumnClick(ByVal sender As Object, ByVal e As ColumnClickEventArgs)
        m_SortColumn = e.Column
        m_ListViewControl.SortColumn(m_SortColumn)
    End Sub
#Region " Get System Information using SDK2.0 "

    ''' <summary>
    ''' Runs on the UI thread, so completion handlers, which use Invoke, cannot touch the hashtable
    ''' until Load returns. Keys are MAC addresses, so a second selected device with the same MAC
    ''' overwrites the first entry instead of adding one.
    ''' </summary>
    Private Sub getCurrentSetting()
        IsRead = True
        If myRunningHush Is Nothing Then
            myRunningHush = New Hashtable()
        Else
            myRunningHush.Clear()
        End If
        For Each item As CDeviceManagementInfo In m_WizardSetting.TargetDeviceManagementInfoList
            If item.IsSelected1 Then
                ' The worker only supplies DoWork; progress and completion arrive through the
                ' sequence's own OnProgressChanged and OnRunWorkerCompleted events, not through
                ' the worker's events.
                Dim myWorker As New System.ComponentModel.BackgroundWorker()
                myWorker.WorkerReportsProgress = True
                myWorker.WorkerSupportsCancellation = True
                AddHandler myWorker.DoWork, AddressOf GetBG_DoWork
                myRunningHush.Item(item.MacAddress) = item.HostAddress

                myWorker.RunWorkerAsync(item)
            End If
        Next


    End Sub
    ''' <summary>
    ''' Runs on a worker thread. Only MAC, SysObjectId and host address are copied into a new
    ''' CDevice, which the sequence fills in and returns as result.Device.
    ''' </summary>
    Private Sub GetBG_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Dim deviceInfo As CDeviceManagementInfo = CType(e.Argument, CDeviceManagementInfo)
        Dim sdk As CAbstractMfpAccessBG
        Dim targetDevice As New CDevice

        targetDevice.MacAddress = deviceInfo.MacAddress
        targetDevice.SysObjectId = deviceInfo.SysObjectId
        targetDevice.HostAddress = deviceInfo.HostAddress
        Dim locked As Boolean = False

        ' Start Get Infomation
        Try
            System.Threading.Thread.CurrentThread.CurrentUICulture = Me.culture
            sdk = New Sequence.CGetRootCertificateSetting(CType(sender, ComponentModel.BackgroundWorker), Me.m_LogFolder)
            With sdk
                ' Set Values
                .HostAddress = targetDevice.HostAddress
                .RegisteredMfpName = deviceInfo.RegisterName
                .AdminPassword = deviceInfo.AdminInfo.Password
                .OapUserName = deviceInfo.OpenApiInfo.OpenApiUserName
                .OapPassword = deviceInfo.OpenApiInfo.OpenApiPassword
                ' Set Target Device
                .TargetDevice = targetDevice
                ' Add Handler
                AddHandler .OnProgressChanged, AddressOf GetBG_ProgressChanged
                AddHandler .OnRunWorkerCompleted, AddressOf GetBG_RunWorkerCompleted
                ' To check Device lock
                RaiseEvent OnDeviceLockEvent(deviceInfo, False)
                locked = True
                ' Access start is reported with result code 0 and empty texts; the matching end
                ' report comes from EndProgressValue or EndProgressFailure.
                RaiseEvent OnDeviceAccessEvent(deviceInfo, False, 0, "", "")

                '  Execute
                .Execute()

            End With

        Catch ex As Exception
            ' Any exception while setting up or executing the sequence marks the device as failed
            ' on the UI thread; Invoke blocks this worker until that handler returns.
            Me.Invoke(New FailLoadProgressDelegate(AddressOf EndProgressFailure), New Object() {deviceInfo, locked, targetDevice})
        End Try
    End Sub
    Private Sub GetBG_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs)
        ' The UserState is expected to be the CDevice, and its MAC identifies the row to update.
        Dim myMac As String = CType(e.UserState, CDevice).MacAddress
        updateProgress(myMac, e.ProgressPercentage)
    End Sub
    Private Sub GetBG_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        Dim result As CCertificateSettingResult = CType(e.Result, CCertificateSettingResult)
        updateResult(result)
    End Sub

    ''' <summary>
    ''' The first argument carries the MAC address; the Integer percentage from updateProgress is
    ''' widened to Double.
    ''' </summary>
    Delegate Sub updateLoadProgressDelegate(ByVal hostAddress As String, ByVal progressValue As Double)

    Private Sub updateProgress(ByVal mac As String, ByVal progressValue As Integer)
        Me.Invoke(New updateLoadProgressDelegate(AddressOf SetProgressValue), New Object() {mac, progressValue})
    End Sub

    ''' <summary>
    ''' Only the first row whose Tag equals the MAC is updated; if no row matches, nothing changes.
    ''' </summary>
    Private Sub SetProgressValue(ByVal mac As String, ByVal progressValue As Double)
        For Each item As ListViewItem In ltvDeviceList.Items
            If (mac.Equals(Convert.ToString(item.Tag))) Then
                item.Text = String.Format(m_strStatus_1, progressValue.ToString("0").PadLeft(2))
                Return
            End If
        Next
    End Sub

    Delegate Sub FinishLoadProgressDelegate(ByVal result As CCertificateSettingResult)

    Private Sub updateResult(ByVal result As CCertificateSettingResult)
        Me.Invoke(New FinishLoadProgressDelegate(AddressOf EndProgressValue), New Object() {result})
    End Sub

    ''' <summary>
    ''' Runs on the UI thread. It records the device, clears its running entry, shows success or
    ''' failure on its row, and finishes the wizard step once no reads remain.
    ''' </summary>
    Private Sub EndProgressValue(ByVal result As CCertificateSettingResult)
        Dim sMac As String = result.Device.MacAddress
        Dim resultCode As Integer = 0
        Dim externalCertificateInfoList As CExternalCertificateInfoList
        Dim resultComment As String = ""

        Dim myList As CListViewColumnDefineCollection = m_ListViewControl.ListViewColumnDefineCollection.GetDisplayColumnDefineCollection
        Dim myDev As CDeviceManagementInfo = Nothing
        Try

            For Each item As ListViewItem In ltvDeviceList.Items

                If sMac.Equals(Convert.ToString(item.Tag)) Then

                    myDev = GetDeviceInfo(sMac)

                    ' The returned device is added even on failure, so the list holds one entry
                    ' per finished read.
                    m_DeviceList.Add(result.Device)
                    If Not myRunningHush Is Nothing Then
                        If (myRunningHush.ContainsKey((myDev.MacAddress))) Then
                            myRunningHush.Remove((myDev.MacAddress))
                        End If
                    End If

                    myResult = myResult Or result.IsSuccess
                    If result.IsSuccess Then
                        resultCode = 0
                        resultComment = CResourceUtility.GetResourceMessage("CommonCompleteSuccess")
                        item.Text = CResourceUtility.GetResourceMessage("ConstSuccessLabel")
                        externalCertificateInfoList = result.Device.DeviceDataB02.DeviceAdminSetting.ExternalCertificateInfoList
                    Else
                        ' Codes 0, -2 and -3 are passed to OnDeviceAccessEvent in the Finally
                        ' block below.
                        If IsRead Then
                            resultCode = -2
                        Else
                            resultCode = -3
                        End If
                        resultComment = CResourceUtility.GetResourceMessage("CommonCompleteError")
                        item.Text = CResourceUtility.GetResourceMessage("ConstFailureLabel")
                    End If
                End If
            Next

            ' Checked after the loop, so completion is detected only after the last outstanding
            ' MAC has been removed.
            If myRunningHush.Count = 0 Then
                m_WizardSetting.DeviceList = m_DeviceList
                ' Maintenance data is derived from the full target list together with the devices
                ' collected from all reads.
                m_WizardSetting.MaintenanceDevice = CMaintenanceDataUtility.GetMaintenanceData(m_WizardSetting.TargetDeviceManagementInfoList, m_DeviceList)
                m_Title = CResourceUtility.GetResourceMessage("Info_Result_Reading")
                setEnableBotton(True)
            End If

        Catch ex As Exception

        Finally
            ' Lock and access are released only when the MAC resolved to a target entry. The empty
            ' Catch ensures errors above still reach this release.
            If Not myDev Is Nothing Then
                RaiseEvent OnDeviceAccessEvent(myDev, True, resultCode, resultComment, "")
                RaiseEvent OnDeviceLockEvent(myDev, True)
            End If
        End Try
    End Sub

    Delegate Sub FailLoadProgressDelegate(ByVal deviceInfo As CDeviceManagementInfo, ByVal locked As Boolean, ByVal device As CDevice)

    ''' <summary>
    ''' Failure path for a read that threw before returning a result. It mirrors EndProgressValue
    ''' but leaves myResult unchanged, so a failure never enables Next.
    ''' </summary>
    Private Sub EndProgressFailure(ByVal deviceInfo As CDeviceManagementInfo, ByVal locked As Boolean, ByVal device As CDevice)
        Try
            For Each item As ListViewItem In ltvDeviceList.Items
                If deviceInfo.MacAddress.Equals(Convert.ToString(item.Tag)) Then
                    item.Text = CResourceUtility.GetResourceMessage("ConstFailureLabel")
                End If
            Next
            ' The partially filled device is added so the list still gets one entry per read.
            m_DeviceList.Add(device)
            If myRunningHush.ContainsKey(deviceInfo.MacAddress) Then
                myRunningHush.Remove(deviceInfo.MacAddress)
            End If
            If myRunningHush.Count = 0 Then
                m_WizardSetting.DeviceList = m_DeviceList
                m_WizardSetting.MaintenanceDevice = CMaintenanceDataUtility.GetMaintenanceData(m_WizardSetting.TargetDeviceManagementInfoList, m_DeviceList)
                m_Title = CResourceUtility.GetResourceMessage("Info_Result_Reading")
                setEnableBotton(True)
            End If
        Catch ex As Exception

        Finally
            ' Releases lock and access only if the lock was requested, always reporting result
            ' code -2 with the common error text.
            If locked Then
                RaiseEvent OnDeviceAccessEvent(deviceInfo, True, -2, CResourceUtility.GetResourceMessage("CommonCompleteError"), "")
                RaiseEvent OnDeviceLockEvent(deviceInfo, True)
            End If
        End Try
    End Sub

#End Region

#Region "Miscellaneous Funtions"

    ''' <summary>
    ''' Linear search returning the first target whose MAC matches exactly (case-sensitive), or
    ''' Nothing when the list is Nothing or nothing matches.
    ''' </summary>
    Private Function GetDeviceInfo(ByVal sMac As String) As CDeviceManagementInfo
        If m_WizardSetting.TargetDeviceManagementInfoList Is Nothing Then
            Return Nothing
        End If
        For Each dev As CDeviceManagementInfo In m_WizardSetting.TargetDeviceManagementInfoList
            If dev.MacAddress.Equals(sMac) Then
                Return dev
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Builds one row per selected device, with the MAC as Tag for later lookups, and adds all rows
    ''' in a single AddRange.
    ''' </summary>
    Private Sub showDeviceManagementInfoCollection()

        Dim device As CDeviceManagementInfo
        Dim columnDefines As CListViewColumnDefineCollection
        Dim item As ListViewItem
        Dim tmpArr As New ArrayList
        Dim cCount As Integer = 0
        columnDefines = m_ListViewControl.ListViewColumnDefineCollection.GetDisplayColumnDefineCollection
        ltvDeviceList.Items.Clear()
        For Each device In m_WizardSetting.TargetDeviceManagementInfoList
            If device.IsSelected1 Then
                ' Forcing Waiting here means the Select below always takes its Waiting branch
                ' during this build.
                device.ResultStatus = CDeviceManagementInfo.EResultStatus.Waiting
                item = New ListViewItem()
                item.Tag = device.MacAddress
                Select Case device.ResultStatus
                    Case CDeviceManagementInfo.EResultStatus.Waiting
                        item.Text = CResourceUtility.GetResourceMessage("ConstWaiting")
                    Case CDeviceManagementInfo.EResultStatus.Running
                    Case CDeviceManagementInfo.EResultStatus.Failure
                        item.Text = CResourceUtility.GetResourceMessage("CommonCompleteError")
                    Case CDeviceManagementInfo.EResultStatus.Success
                        item.Text = CResourceUtility.GetResourceMessage("CommonCompleteSuccess")
                End Select
                ' Sub-items follow the display column order. SelectStatus has no case because it
                ' is the row Text.
                For i As Integer = 0 To columnDefines.Count - 1
                    Select Case columnDefines(i).ColumnName
                        Case "GroupName"
                            item.SubItems.Add(device.GroupName)
                        Case "RegisterName"
                            item.SubItems.Add(device.RegisterName)
                        Case "HostAddress"
                            item.SubItems.Add(device.HostAddress)
                        Case "SysName"
                            item.SubItems.Add(device.SysName)
                        Case "ModelName"
                            item.SubItems.Add(device.ModelName)
                    End Select
                Next
                cCount = cCount + 1
                tmpArr.Add(item)
            End If
        Next
        ' With no selected devices the upper bound is -1, giving an empty array, so AddRange adds
        ' nothing and the label shows 0.
        Dim items(tmpArr.Count - 1) As ListViewItem
        For i As Integer = 0 To tmpArr.Count - 1
            items(i) = CType(tmpArr.Item(i), ListViewItem)
        Next
        ltvDeviceList.Items.AddRange(items)

        lblListCount.Text = String.Format(listCountLable, cCount)
    End Sub


    ''' <summary>
    ''' Next follows myResult, not bEnable. For example, if every read fails, Back and Cancel become
    ''' enabled but Next stays disabled.
    ''' </summary>
    Private Sub setEnableBotton(ByVal bEnable As Boolean)

        m_NextEnable = myResult
        m_CancelEnable = bEnable
        m_BackEnable = bEnable

        RaiseEvent OnButtonEnableChanged()


    End Sub

#End Region

End Class
End Namespace
