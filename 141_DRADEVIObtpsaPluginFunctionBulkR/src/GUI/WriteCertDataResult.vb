' Writes prepared certificate settings to every listed device at once and shows each device's
' progress and outcome on a wizard results page. Load fills the list view, then starts one
' BackgroundWorker per device, and each worker runs a CWriteRootCertificateSetting. That object's
' progress and completion events are passed back to the UI thread through Invoke. myRunningHush
' holds one entry per device still writing, and removing the last entry completes the page.
' WizardSetting must be assigned before Load, because Load reads its DeviceList, LogFolder and
' TargetDeviceManagementInfoList.
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting
Imports System.ComponentModel
Imports System.IO
Imports DRADEVIO.bt.psa.v3.DataObjectV30B
Imports DRADEVIO.bt.psa.PluginFunction.BulkRootCertificateSetting.Library
Imports DRADEVIO.bt.psa.v3.Library.Sdk2Com.BulkCertificate
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v3.Library.Sdk2Com
Imports DRADEVIO.bt.psa.v3.Library.Sdk2Com.Sequence
Imports DRADEVIO.bt.psa.v2.Library.GUI.ListViewLibrary
Imports System.Globalization
Imports System.Threading

Namespace GUI
Public Class WriteCertDataResult
    Inherits UserControl
    Implements IWizardPanel


    ''' <summary>
    ''' Backs EnableNext. It is False while writes are running and is changed only through
    ''' setEnableBotton.
    ''' </summary>
    Private m_NextEnable As Boolean
    Private m_WizardSetting As CWizardSetting
    Public Event OnBackEvent As IWizardPanel.OnBackEventEventHandler Implements IWizardPanel.OnBackEvent
    Public Event OnButtonEnableChanged As IWizardPanel.OnButtonEnableChangedEventHandler Implements IWizardPanel.OnButtonEnableChanged
    Public Event OnChangeDeviceManagementInfo As IWizardPanel.OnChangeDeviceManagementInfoEventHandler Implements IWizardPanel.OnChangeDeviceManagementInfo
    Public Event OnDeviceAccessEvent As IWizardPanel.OnDeviceAccessEventEventHandler Implements IWizardPanel.OnDeviceAccessEvent
    Public Event OnDeviceLockEvent As IWizardPanel.OnDeviceLockEventEventHandler Implements IWizardPanel.OnDeviceLockEvent
    Public Event OnNextEvent As IWizardPanel.OnNextEventEventHandler Implements IWizardPanel.OnNextEvent

    'プログレスバー制御用
    Public Delegate Sub updateLoadProgressDelegate(hostAddress As String, progressValue As Double)
    ''' <summary>
    ''' Both delegates are used with Control.Invoke so that worker threads can update the list view
    ''' on the UI thread.
    ''' </summary>
    Public Delegate Sub FinishLoadProgressDelegate(result As CCertificateSettingResult)


    Private m_ListViewControl As CListViewControl
    ''' <summary>
    ''' -1 means no column has been clicked for sorting yet.
    ''' </summary>
    Private m_SortColumn As Integer = -1
    Private m_LogFolder As String
    ''' <summary>
    ''' Maps MAC address to host address for each device whose write has started but not yet
    ''' reported back. A Count of zero in EndProgressValue marks the end of the whole batch.
    ''' </summary>
    Private myRunningHush As Hashtable
    Private m_DeviceList As CDeviceList
    ''' <summary>
    ''' Progress text format. SetProgressValue pads the number to two characters, so 7 becomes "
    ''' 7%".
    ''' </summary>
    Private m_strStatus_1 As String = "{0}%"
    ''' <summary>
    ''' Keyed by host address, with the log file name reported by each device's result as the value.
    ''' btnLog_Acs_Click reads it back.
    ''' </summary>
    Private m_LogFileNameList As New Hashtable()
    ''' <summary>
    ''' Logical AND of every device result, so a single failure leaves it False and selects the
    ''' "finished with abnormal end" title.
    ''' </summary>
    Private myIsSuccess As Boolean = True
    Private myCaptionTitle As String = ""
    ''' <summary>
    ''' Captured on the UI thread during Load and applied to each worker thread in WriteBG_DoWork.
    ''' </summary>
    Private culture As CultureInfo
    ''' <summary>
    ''' Set False in setCurrentSetting and not set elsewhere in this class, so a failed write
    ''' reports error code -3 rather than -2.
    ''' </summary>
    Private IsRead As Boolean

    '--------------------------------------------------------------------------------
    '　機能：データを取得するコンストラクタ
    '　引数：なし
    '　戻値：なし
    '--------------------------------------------------------------------------------
    Public Sub New()
        InitializeComponent()
        'フォント種別の設定をする
        CFormUtility.InitFont(Me.Controls)
        ' Initial "writing" title. EndProgressValue replaces it once every device has reported.
        myCaptionTitle = CResourceUtility.GetResourceMessage("Status_Writing")
    End Sub

    '--------------------------------------------------------------------------------
    '　機能：ラベルへの":"付与
    '　引数：なし
    '　戻値：なし
    '--------------------------------------------------------------------------------
    Public Sub AddColonMark() Implements IWizardPanel.AddColonMark
        CFormUtility.AddColonMark(New Control() {Me.lblDeviceList_Acs})
    End Sub

    '--------------------------------------------------------------------------------
    '　機能：キャンセルボタンキャプション文字列
    '　引数：なし
    '　戻値：String　キャンセルボタンキャプション文字列
    '--------------------------------------------------------------------------------
    Public ReadOnly Property CaptionCancel() As String Implements IWizardPanel.CaptionCancel
        Get
            Return ""
        End Get
    End Property

    '--------------------------------------------------------------------------------
    '　機能：次へボタンキャプション文字列
    '　引数：なし
    '　戻値：String　次へボタンキャプション文字列
    '--------------------------------------------------------------------------------
    Public ReadOnly Property CaptionNext() As String Implements IWizardPanel.CaptionNext
        Get
            Return CResourceUtility.GetResourceMessage("Button_Complete")
        End Get
    End Property

    '--------------------------------------------------------------------------------
    '　機能：ウィザードのメッセージを設定する
    '　引数：なし
    '　戻値：なし
    '--------------------------------------------------------------------------------
    Public ReadOnly Property CaptionTitle() As String Implements IWizardPanel.CaptionTitle
        Get
            Return myCaptionTitle
        End Get
    End Property

    ''' <summary>
    ''' Returning False means a cancel request never leaves this page. EnableCancel is also always
    ''' False.
    ''' </summary>
    Public Function DoCancel() As Boolean Implements IWizardPanel.DoCancel
        Return False
    End Function

    '--------------------------------------------------------------------------------
    '　機能：次へボタンイベントハンドラ
    '　引数：なし
    '　戻値：Boolean　 [ True:画面遷移する / False:画面遷移しない ]
    '--------------------------------------------------------------------------------
    Public Function DoNext() As Boolean Implements IWizardPanel.DoNext
        ' Next acts as the Complete button and always allows the wizard to move on. It is only
        ' enabled after all writes finish.
        Return True
    End Function

    '--------------------------------------------------------------------------------
    '　機能：戻るボタン状態を取得する
    '　引数：なし
    '　戻値：Boolean　 [ True:押下可能状態 / False:押下不可能状態 ]
    '--------------------------------------------------------------------------------
    Public ReadOnly Property EnableBack() As Boolean Implements IWizardPanel.EnableBack
        Get
            ' Back is never offered on this page.
            Return False
        End Get
    End Property

    '--------------------------------------------------------------------------------
    '　機能：キャンセルボタン状態を取得する
    '　引数：なし
    '　戻値：Boolean　 [ True:押下可能状態 / False:押下不可能状態 ]
    '--------------------------------------------------------------------------------
    Public ReadOnly Property EnableCancel() As Boolean Implements IWizardPanel.EnableCancel
        Get
            Return False
        End Get
    End Property

    '--------------------------------------------------------------------------------
    '　機能：次へボタン状態を取得する
    '　引数：なし
    '　戻値：Boolean　 [ True:押下可能状態 / False:押下不可能状態 ]
    '--------------------------------------------------------------------------------
    Public ReadOnly Property EnableNext() As Boolean Implements IWizardPanel.EnableNext
        Get
            Return m_NextEnable
        End Get
    End Property

    '--------------------------------------------------------------------------------
    '　機能：次へボタンツールチップを設定する
    '　引数：なし
    '　戻値：なし
    '--------------------------------------------------------------------------------
    Public ReadOnly Property NextButtonToolTip() As String Implements IWizardPanel.NextButtonToolTip
        Get
            Return CResourceUtility.GetResourceMessage("Button_Complete_ToolTip")
        End Get
    End Property

    Public Property WizardSetting() As CWizardSetting Implements IWizardPanel.WizardSetting
        Get
            Return Me.m_WizardSetting
        End Get
        Set(value As CWizardSetting)
            Me.m_WizardSetting = value
        End Set
    End Property

    ''' <summary>
    ''' The order matters here. The list view must be initialised before
    ''' showDeviceManagementInfoCollection reads its column definitions. Rows must exist before
    ''' setCurrentSetting starts workers, because progress and results find their row by the MAC
    ''' stored in Tag.
    ''' </summary>
    Private Sub WriteCertDataResult_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CResourceUtility.SetResource(Me, ToolTip1, Nothing)

        ctmShowLog.Name = "ctmShowLog"
        CResourceUtility.SetResourceContext(Me, ctmWriteResult)

        ' Built from the current UI culture's name. Worker threads do not pick it up on their own,
        ' so WriteBG_DoWork assigns it explicitly.
        Dim culture As New CultureInfo(CultureInfo.CurrentUICulture.Name)
        Try
            Me.culture = culture
        Catch ex As Exception

        End Try

        ' The continue checkbox and count label are not used on this page. chkContinue is still
        ' enabled after completion.
        chkContinue.Visible = False
        lblListCount.Visible = False

        initListView()

        m_DeviceList = m_WizardSetting.DeviceList
        m_LogFolder = m_WizardSetting.LogFolder
        myIsSuccess = True
        showDeviceManagementInfoCollection()
        setCurrentSetting()
    End Sub

    Private Sub initListView()
        ' The first displayed column is the status column. Its text is overwritten by progress and
        ' by the final result.
        m_ListViewControl = CGuiUtility.InitListView(ltvDeviceList, "SelectStatus", "GroupName", "RegisterName", "SysName", "HostAddress", "ModelName", "DeleteCount", "AppendCount")
        AddHandler ltvDeviceList.ColumnClick, AddressOf listView_ColumnClick
    End Sub

    Private Sub listView_ColumnClick(sender As Object, e As ColumnClickEventArgs)
        m_SortColumn = e.Column
        ' Sorting is delegated to CListViewControl using the clicked column index.
        m_ListViewControl.SortColumn(m_SortColumn)
    End Sub

    ''' <summary>
    ''' Linear search by host address that returns Nothing when there is no match. Callers use the
    ''' result without a null check, so every device in m_DeviceList needs a matching management
    ''' entry.
    ''' </summary>
    Private Function getManagementInfobyHostAddress(hostAddress As String) As CDeviceManagementInfo
        For Each deviceManagementInfo As CDeviceManagementInfo In m_WizardSetting.TargetDeviceManagementInfoList
            If hostAddress.Equals(deviceManagementInfo.HostAddress) Then
                Return deviceManagementInfo
            End If
        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' Builds one row per device in display-column order. The first column becomes the item's Text
    ''' and the rest become SubItems. The row's Tag holds the device MAC, which is the key for later
    ''' progress and result updates.
    ''' </summary>
    Private Sub showDeviceManagementInfoCollection()
        Dim alTemp As New ArrayList
        Dim result As CDeviceManagementInfo
        Dim nRow As Integer = 0
        Dim nCol As Integer
        Dim clmDefColl As CListViewColumnDefineCollection
        Dim lvItem As ListViewItem
        Dim lviTemp() As ListViewItem
        Dim sValue As String

        clmDefColl = m_ListViewControl.ListViewColumnDefineCollection.GetDisplayColumnDefineCollection()

        ltvDeviceList.Items.Clear()
        sValue = ""

        For Each deviceInfo As CDevice In m_DeviceList
            result = getManagementInfobyHostAddress(deviceInfo.HostAddress)
            lvItem = New ListViewItem
            lvItem.Tag = deviceInfo.MacAddress
            For nCol = 0 To clmDefColl.Count - 1
                Select Case clmDefColl.Item(nCol).ColumnName
                    Case "GroupName"
                        sValue = result.GroupName
                    Case "RegisterName"
                        sValue = result.RegisterName
                    Case "SysName"
                        sValue = result.SysName
                    Case "HostAddress"
                        sValue = result.HostAddress
                    Case "ModelName"
                        sValue = result.ModelName
                    Case "DeleteCount"
                        ' Delete and append counts are looked up per host address in the wizard's
                        ' maintenance data.
                        sValue = CMaintenanceDataUtility.GetCountDeleteExCert(m_WizardSetting.MaintenanceDevice, result.HostAddress).ToString()
                    Case "AppendCount"
                        sValue = CMaintenanceDataUtility.GetCountAppendExCert(m_WizardSetting.MaintenanceDevice, result.HostAddress).ToString()
                End Select
                If nCol = 0 Then
                    lvItem.Text = sValue
                Else
                    lvItem.SubItems.Add(sValue)
                End If
            Next
            nRow = nRow + 1
            alTemp.Add(lvItem)
        Next
        ' With no devices this produces an empty array, and AddRange adds nothing.
        ReDim lviTemp(alTemp.Count - 1)

        For nRow = 0 To alTemp.Count - 1
            lviTemp(nRow) = DirectCast(alTemp(nRow), ListViewItem)
        Next
        ' Rows are added in a single AddRange call instead of one at a time.
        ltvDeviceList.Items.AddRange(lviTemp)
    End Sub

    ''' <summary>
    ''' Buttons are disabled and the running map is emptied before any worker starts, so a leftover
    ''' entry cannot block completion.
    ''' </summary>
    Private Sub setCurrentSetting()
        IsRead = False
        setEnableBotton(False)
        If myRunningHush Is Nothing Then
            myRunningHush = New Hashtable
        Else
            myRunningHush.Clear()
        End If
        For Each device As CDevice In m_DeviceList
            startWriteToDevice(device)
        Next
    End Sub

    Private Sub startWriteToDevice(_Device As CDevice)
        ' The worker receives a device built from the maintenance data, not the listed device
        ' itself.
        Dim newDevice As CDevice = CMaintenanceDataUtility.MakeWriteExCertInfoDevice(_Device, m_WizardSetting.MaintenanceDevice)
        Dim mananegementInfo As CDeviceManagementInfo = getManagementInfobyHostAddress(newDevice.HostAddress)
        Dim writeBG As New BackgroundWorker

        writeBG.WorkerReportsProgress = True
        writeBG.WorkerSupportsCancellation = True
        AddHandler writeBG.DoWork, AddressOf WriteBG_DoWork

        ' Registered before RunWorkerAsync so the entry always exists by the time the device's
        ' result reaches EndProgressValue. While Load is still running, Invoke calls from workers
        ' wait until the UI thread is free.
        myRunningHush(mananegementInfo.MacAddress) = mananegementInfo.HostAddress
        writeBG.RunWorkerAsync(newDevice)

    End Sub

    ''' <summary>
    ''' Runs on a thread-pool thread. The device is given its MAC, SysObjectId and host address from
    ''' the management entry before the write. The lock and access events raised here run their
    ''' handlers on this worker thread. EndProgressValue later raises the matching True events.
    ''' </summary>
    Private Sub WriteBG_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs)
        Dim writeBG As CAbstractMfpAccessBG
        Dim wk_Device As CDevice = DirectCast(e.Argument, CDevice)
        Dim mananegementInfo As CDeviceManagementInfo = getManagementInfobyHostAddress(wk_Device.HostAddress)

        wk_Device.MacAddress = mananegementInfo.MacAddress
        wk_Device.SysObjectId = mananegementInfo.SysObjectId
        wk_Device.HostAddress = mananegementInfo.HostAddress

        Try
            ' Keeps resource messages produced on this thread in the same UI language as the page.
            Thread.CurrentThread.CurrentUICulture = Me.culture

            ' The BackgroundWorker is handed over so CWriteRootCertificateSetting can report
            ' progress through it. Both handlers are attached before Execute so that no event is
            ' missed.
            writeBG = New CWriteRootCertificateSetting(DirectCast(sender, BackgroundWorker), Me.m_LogFolder)

            writeBG.HostAddress = wk_Device.HostAddress
            writeBG.RegisteredMfpName = mananegementInfo.RegisterName
            writeBG.AdminPassword = mananegementInfo.AdminInfo.Password
            writeBG.OapUserName = mananegementInfo.OpenApiInfo.OpenApiUserName
            writeBG.OapPassword = mananegementInfo.OpenApiInfo.OpenApiPassword
            writeBG.TargetDevice = wk_Device
            AddHandler writeBG.OnProgressChanged, AddressOf GetBG_ProgressChanged
            AddHandler writeBG.OnRunWorkerCompleted, AddressOf GetBG_RunWorkerCompleted
            RaiseEvent OnDeviceLockEvent(mananegementInfo, False)
            RaiseEvent OnDeviceAccessEvent(mananegementInfo, False, 0, "", "")
            writeBG.Execute()
        Catch ex As Exception
            ' On any exception, a result carrying only the device is still reported. This lets the
            ' row be finalised and the device removed from myRunningHush, so the batch can still
            ' complete.
            updateResult(New CCertificateSettingResult With {.Device = wk_Device})
        End Try
    End Sub
    Private Sub GetBG_ProgressChanged(sender As Object, e As ProgressChangedEventArgs)
        ' UserState is expected to be the CDevice. Its MacAddress, not a host address, is what
        ' matches the row Tag.
        Dim hostAddress As String = DirectCast(e.UserState, CDevice).MacAddress
        updateProgress(hostAddress, e.ProgressPercentage)
    End Sub

    Private Sub GetBG_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs)
        Dim result As CCertificateSettingResult = DirectCast(e.Result, CCertificateSettingResult)

        updateResult(result)
    End Sub

    Private Sub updateProgress(mac As String, progressValue As Integer)
        ' Invoke blocks the worker until the UI thread has updated the row. The integer percentage
        ' is widened to Double for the delegate.
        Me.Invoke(New updateLoadProgressDelegate(AddressOf SetProgressValue), mac, progressValue)
    End Sub

    Private Sub SetProgressValue(mac As String, progressValue As Double)
        For Each lvItem As ListViewItem In ltvDeviceList.Items
            If mac.Equals(Convert.ToString(lvItem.Tag)) Then
                ' For example, 42 gives "42%" and 5 gives " 5%". Only the first row whose Tag
                ' matches is updated.
                lvItem.Text = String.Format(m_strStatus_1, progressValue.ToString("0").PadLeft(2))
                Exit For
            End If
        Next
    End Sub

    Private Sub updateResult(result As CCertificateSettingResult)
        ' Synchronous hand-off to the UI thread. The worker waits until EndProgressValue has
        ' finished.
        Me.Invoke(New FinishLoadProgressDelegate(AddressOf EndProgressValue), result)
    End Sub

    ''' <summary>
    ''' Attached only after every write has finished, so double-click and Enter open the log only
    ''' once logs exist.
    ''' </summary>
    Private Sub ltvDeviceList_DoubleClick(sender As Object, e As EventArgs)
        btnLog_Acs.PerformClick()
    End Sub

    Private Sub ltvDeviceList_KeyUp(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            btnLog_Acs.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Follows the selected row's Tag (MAC) to its management entry, then to the host address, then
    ''' to the stored log file name. If no log is recorded, the path names only the folder,
    ''' File.Exists is False, and nothing opens.
    ''' </summary>
    Private Sub btnLog_Acs_Click(sender As Object, e As EventArgs) Handles btnLog_Acs.Click
        Dim macAddr As String
        Dim strFile As String
        Dim deviceInfo As CDeviceManagementInfo
        Dim logPath As String

        If ltvDeviceList.SelectedItems.Count = 0 Then
            Return
        End If

        deviceInfo = GetDeviceInfo(Convert.ToString(ltvDeviceList.SelectedItems(0).Tag))
        strFile = ""

        macAddr = deviceInfo.HostAddress
        strFile = Convert.ToString(m_LogFileNameList(macAddr))

        logPath = m_LogFolder & "\" & strFile


        If File.Exists(logPath) Then
            ' Opens the log with the application associated with its file type.
            System.Diagnostics.Process.Start(logPath)
        End If
    End Sub


    ''' <summary>
    ''' Runs on the UI thread for each finished device. It finds the row by MAC, then records the
    ''' returned device and log file, drops the device from the running map, folds its success into
    ''' myIsSuccess and sets the status text.
    ''' </summary>
    Private Sub EndProgressValue(result As CCertificateSettingResult)

        Dim mac As String = result.Device.MacAddress

        Dim jsonError As Integer = 0
        Dim externalJsonB As CExternalCertificateInfoList
        Dim msg As String = ""
        Dim clmDefColl As CListViewColumnDefineCollection
        Dim deviceInfo As CDeviceManagementInfo = Nothing

        clmDefColl = m_ListViewControl.ListViewColumnDefineCollection.GetDisplayColumnDefineCollection()

        Try
            Dim item As ListViewItem
            For Each item In ltvDeviceList.Items
                If mac.Equals(Convert.ToString(item.Tag)) Then
                    deviceInfo = GetDeviceInfo(mac)

                    ' The returned device is appended to m_DeviceList, which is written back to
                    ' the wizard setting once all devices finish.
                    m_DeviceList.Add(result.Device)

                    m_LogFileNameList(deviceInfo.HostAddress) = result.LogFile

                    If Not myRunningHush Is Nothing Then
                        If myRunningHush.ContainsKey(deviceInfo.MacAddress) Then
                            myRunningHush.Remove(deviceInfo.MacAddress)
                        End If
                    End If

                    myIsSuccess = myIsSuccess And result.IsSuccess

                    If result.IsSuccess Then

                        jsonError = 0
                        msg = CResourceUtility.GetResourceMessage("CommonCompleteSuccess")

                        item.Text = CResourceUtility.GetResourceMessage("ConstSuccessLabel")

                        externalJsonB = result.Device.DeviceDataB02.DeviceAdminSetting.ExternalCertificateInfoList

                        ' This loop over the display columns has an empty body, so a successful
                        ' write changes only the status text.
                        For nCol As Integer = 0 To clmDefColl.Count - 1

                        Next

                    Else
                        ' The error code is passed to OnDeviceAccessEvent in the Finally block,
                        ' while success sends 0.
                        If IsRead Then
                            jsonError = -2
                        Else
                            jsonError = -3
                        End If
                        msg = CResourceUtility.GetResourceMessage("CommonCompleteError")
                        item.Text = CResourceUtility.GetResourceMessage("Abnormal_End")
                    End If
                End If

            Next

            ' The last device to report triggers completion. It stores the device list, rebuilds
            ' the maintenance data from it, picks the title by overall success, enables Next and
            ' Log, selects the first row and attaches the open-log handlers.
            If myRunningHush.Count = 0 Then
                m_WizardSetting.DeviceList = m_DeviceList
                m_WizardSetting.MaintenanceDevice = CMaintenanceDataUtility.GetMaintenanceData(m_WizardSetting.TargetDeviceManagementInfoList, m_DeviceList)
                If Not myIsSuccess Then
                    myCaptionTitle = CResourceUtility.GetResourceMessage("Info_Finish_Write_WithAbnormalEnd")
                Else
                    myCaptionTitle = CResourceUtility.GetResourceMessage("BulkRootCertificateSettingTitleWriteCertDataResult")
                End If
                setEnableBotton(True)
                If ltvDeviceList.Items.Count > 0 Then
                    ltvDeviceList.Items(0).Selected = True
                End If
                ' Removing before adding keeps exactly one subscription even if this block runs
                ' more than once.
                RemoveHandler ltvDeviceList.DoubleClick, AddressOf ltvDeviceList_DoubleClick
                AddHandler ltvDeviceList.DoubleClick, AddressOf ltvDeviceList_DoubleClick
                RemoveHandler ltvDeviceList.KeyUp, AddressOf ltvDeviceList_KeyUp
                AddHandler ltvDeviceList.KeyUp, AddressOf ltvDeviceList_KeyUp
                chkContinue.Enabled = True
                Me.ltvDeviceList.Focus()
            End If
        Catch ex As Exception
            ' Even after an error, buttons are re-enabled once no device is still running, so the
            ' wizard is not left stuck.
            If myRunningHush.Count = 0 Then
                setEnableBotton(True)
            End If
            CMessageBox.ShowError(ex.Message)
        Finally
            ' The lock and access events are always raised for a matched device, even when an
            ' exception occurred, using the error code and message reached so far.
            If Not deviceInfo Is Nothing Then
                RaiseEvent OnDeviceAccessEvent(deviceInfo, True, jsonError, msg, "")
                RaiseEvent OnDeviceLockEvent(deviceInfo, True)
            End If
        End Try
    End Sub


    ''' <summary>
    ''' Match by MAC address. Returns Nothing when the target list is missing or no entry matches.
    ''' </summary>
    Private Function GetDeviceInfo(sMac As String) As CDeviceManagementInfo
        If m_WizardSetting.TargetDeviceManagementInfoList Is Nothing Then Return Nothing

        For Each Device As CDeviceManagementInfo In m_WizardSetting.TargetDeviceManagementInfoList
            If Device.MacAddress.Equals(sMac) Then
                Return Device
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Next and Log are always toggled together. The event prompts the wizard to read EnableNext
    ''' again.
    ''' </summary>
    Private Sub setEnableBotton(bEnable As Boolean)
        m_NextEnable = bEnable
        btnLog_Acs.Enabled = bEnable
        RaiseEvent OnButtonEnableChanged()
    End Sub

    ''' <summary>
    ''' The context-menu entry reuses the Log button's handler.
    ''' </summary>
    Private Sub ctmShowLog_Click(sender As Object, e As EventArgs) Handles ctmShowLog.Click
        btnLog_Acs.PerformClick()
    End Sub

End Class
End Namespace
