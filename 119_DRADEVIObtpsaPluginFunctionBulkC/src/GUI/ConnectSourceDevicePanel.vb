Imports DRADEVIO.bt.psa.PluginFunction.BulkCopyPlus.GUI
Imports DRADEVIO.bt.psa.PluginFunction.BulkCopyPlus.Library
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device
Imports System.Threading
Imports System.Globalization
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v3.Library.Sdk2Com


Namespace GUI
''' <summary>
''' Wizard step that loads the source device's settings on a pool thread. A one-second timer on the
''' UI thread waits for completion, then moves the wizard forward or back.
''' </summary>
Public Class ConnectSourceDevicePanel
    Inherits System.Windows.Forms.UserControl
    Implements IWizardPanel

#Region "Public Variable"
    'Declare delegate from asynchronous execute
    Public Delegate Function MfpAccessAsyncDelegate(ByVal _DeviceInfo As CDeviceManagementInfo) As CAbstractMfpAccess

#End Region

#Region "Private Variable"
    '' DoNext button enable/disable flag 
    Private m_NextEnable As Boolean = False

    '' Function executing completion flag
    Private myTaskEnd As Boolean = False
    Private m_LogFolder As String

    '' culture information
    Private culture As CultureInfo

    '' next event
    Public Event OnNextEvent() Implements IWizardPanel.OnNextEvent

    ''' <summary>
    ''' Must be set through WizardSetting before Load runs, because Load and the worker thread
    ''' dereference it without a null check.
    ''' </summary>
    Private m_WizardSetting As CWizardSetting
    
    '' enable changed event
    Public Event OnButtonEnableChanged() Implements IWizardPanel.OnButtonEnableChanged

    '' Back event
    Public Event OnBackEvent() Implements IWizardPanel.OnBackEvent

    '' OnChangeDeviceManagementInfoEvent
    Public Event OnChangeDeviceManagementInfo(ByVal deviceInfo As CDeviceManagementInfo) Implements IWizardPanel.OnChangeDeviceManagementInfo

#End Region

#Region "Constructor"

    ''' <summary>
    ''' form load from source/destination device
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        MyBase.New()

        '' call designer required function
        InitializeComponent()
        '' initialize form font
        CFormUtility.InitFont(Controls)
    End Sub

#End Region

    ''' <summary>
    ''' display the setting
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub updateDisplay()

    End Sub

    ''' <summary>
    ''' update data which not saved
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub updateData()

    End Sub

    ''' <summary>
    ''' ignore Alt+F4
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FCommonProgress_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Only key presses reaching this control are suppressed.
        If e.Alt AndAlso e.KeyCode = Keys.F4 Then
            e.Handled = True
        End If
    End Sub

#Region "Implements members"

    Public Sub SetStatusString(ByVal _text As String)
        lblDescription.Text = _text
    End Sub

    Private Sub FCommonProgress_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The UI culture is captured on the UI thread so the worker thread can apply it.
        Dim culture As New CultureInfo(CultureInfo.CurrentUICulture.Name)
        Dim task As MfpAccessAsyncDelegate
        Try

            '' culture information
            Me.culture = culture

        Catch ex As Exception
        End Try

        CResourceUtility.SetResource(Me, Nothing, Nothing)

        '' disable the button
        m_NextEnable = False
        ' Next is disabled and the host notified before the worker starts, so the user cannot
        ' leave mid-load.
        RaiseEvent OnButtonEnableChanged()
        
        '' complete error flag
        myTaskEnd = False

        '' register the timer events
        ObserverTimer.Interval = 1000
        AddHandler ObserverTimer.Tick, AddressOf ObserverTimer_Tick
        '' start the timer
        ObserverTimer.Start()

        '' Call async function
        task = AddressOf startWriteToDevice
        ' The delegate's BeginInvoke runs startWriteToDevice on a pool thread. The delegate itself
        ' is passed as AsyncState so the callback can call EndInvoke on the same instance.
        Dim result As IAsyncResult = task.BeginInvoke(m_WizardSetting.SourceDeviceManagementInfo, AddressOf endWriteToDeviceCallback, task)
    End Sub

    Public Sub AddColonMark() Implements IWizardPanel.AddColonMark

    End Sub

    ''' <summary>
    ''' cancel button caption,this method must call by setting
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property CaptionCancel() As String Implements IWizardPanel.CaptionCancel
        Get
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' next button caption,this method must call by setting
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property CaptionNext() As String Implements IWizardPanel.CaptionNext
        Get
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' enable or disable the back button
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property EnableBack() As Boolean Implements IWizardPanel.EnableBack
        Get
            ' Back and Cancel stay disabled for the whole step. Leaving happens only through the
            ' events raised by the timer.
            Return False
        End Get
    End Property

    ''' <summary>
    ''' enable or disable the cancel button
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property EnableCancel() As Boolean Implements IWizardPanel.EnableCancel
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' enable or disable the next button
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property EnableNext() As Boolean Implements IWizardPanel.EnableNext
        Get
            Return m_NextEnable
        End Get
    End Property

    ''' <summary>
    ''' Property CWizardMain.WizarSetting
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property WizardSetting() As CWizardSetting Implements IWizardPanel.WizardSetting
        Get
            '' update data which not saved
            updateData()
            Return m_WizardSetting
        End Get
        Set(ByVal value As CWizardSetting)
            '' display the setting
            m_WizardSetting = value
            updateDisplay()
        End Set
    End Property

    ''' <summary>
    ''' get the form tile
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property CaptionTitle() As String Implements IWizardPanel.CaptionTitle
        Get
            Return My.Resources.DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_BulkCopyTitleConnectDestinationDevicePanel
        End Get
    End Property

    ''' <summary>
    ''' get the tool tips of next form
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property NextButtonToolTip() As String Implements IWizardPanel.NextButtonToolTip
        Get
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' go to next page
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function DoNext() As Boolean Implements IWizardPanel.DoNext
        ' Always allows Next; the step's outcome is decided by the timer, not here.
        Return True
    End Function

    ''' <summary>
    ''' start write data to  a device
    ''' </summary>
    Private Function startWriteToDevice(ByVal _DeviceInfo As CDeviceManagementInfo) As CAbstractMfpAccess
        Dim bAddressBook As Boolean
        Dim bUserInfo As Boolean
        Dim bUserProperty As Boolean
        Dim bBoxText As Boolean
        Dim plugin As AbstractDevicePlugin
        Dim task As CAbstractMfpAccess = Nothing
        ' These reads run on the worker thread outside the Try, so an exception here reaches
        ' EndInvoke rather than the Catch below.
        bAddressBook = m_WizardSetting.LoadConfigList.ItemByFunction(EFunction.AddressBook).DoLoad
        bUserInfo = m_WizardSetting.LoadConfigList.ItemByFunction(EFunction.UserInfo).DoLoad
        bUserProperty = m_WizardSetting.LoadConfigList.ItemByFunction(EFunction.CopyUserData).DoLoad
        bBoxText = m_WizardSetting.LoadConfigList.ItemByFunction(EFunction.AutoSendBoxBookmark).DoLoad

        Dim taskResume As IExecutableTask = Nothing
        ' Pool threads do not take the UI thread's culture, so the captured culture is applied
        ' here for any resources read by the task.
        Try
            '' Set culture information
            Thread.CurrentThread.CurrentUICulture = Me.culture

            ' ParentForm is read from the worker thread and must be an FWizardMain. A failed cast
            ' is caught below and leaves task as Nothing.
            plugin = CType(Me.ParentForm, FWizardMain).GetPlugin(m_WizardSetting.SourceDeviceManagementInfo)
            If plugin IsNot Nothing Then
                ' Create a task for Loading Settings
                taskResume = plugin.GetBulkCopySourceDeviceLoadTask(CGuiUtility.GetLogFileName())
                If taskResume IsNot Nothing Then
                    ' Parent is set only when the plugin returned a task.
                    taskResume.Parent = CType(Me.ParentForm, FWizardMain)
                End If
            End If
            ' Read on the worker thread just before the task is built, and passed to it.
            m_LogFolder = CWizardSetting.GetLogFolder()
            ' Create a task for Bulk Copy Load
            task = New CBulkCopyLoad(taskResume, m_LogFolder, bAddressBook, bUserInfo, bUserProperty, bBoxText)

            '' Set target device information
            task.HostAddress = _DeviceInfo.HostAddress
            '' Set administrator login password
            task.AdminPassword = _DeviceInfo.AdminInfo.Password
            '' Set OpenAPI user account
            task.OapUserName = _DeviceInfo.OpenApiInfo.OpenApiUserName
            '' Set OpenAPI login password
            task.OapPassword = _DeviceInfo.OpenApiInfo.OpenApiPassword
            '' Set asset-No.
            task.RegisteredMfpName = _DeviceInfo.RegisterName
            task.AppOption = m_WizardSetting.AppOption.Copy()
            '' Set system object id
            task.SysOID = _DeviceInfo.SysObjectId
            ' VLANDeviceSource is Shared, so it applies to every CAbstractMfpAccess. Both branches
            ' assign it so a value from an earlier device never carries over, and it must be set
            ' before Execute.
            If _DeviceInfo.TypeOfNetwork.ToString().CompareTo("NW2") = 0 Then
                CAbstractMfpAccess.VLANDeviceSource = True
            Else
                CAbstractMfpAccess.VLANDeviceSource = False
            End If
            '' Register a event handler for notify the progress
            AddHandler task.OnProgressEvent, AddressOf MfpAccess_OnProgress

            ' Both events are raised on the worker thread with accessDone False. Their
            ' counterparts with True are raised from updateLoadResult on the UI thread.
            RaiseEvent OnDeviceLockEvent(_DeviceInfo, False)
            RaiseEvent OnDeviceAccessEvent(_DeviceInfo, False, 0, "", "")
            '' Call Bulk Copy Load Task
            task.Execute()

        Catch ex As Exception
        End Try
        ' A dialog the device's task made on this pool thread (FSSLNone) set its forms'
        ' SynchronizationContext here. The thread goes back to the pool without it: under Mono, web
        ' requests that later continue on it would post to the UI thread, which may be waiting for them.
        SynchronizationContext.SetSynchronizationContext(Nothing)
        ' Returns Nothing if the failure came before the task was built, otherwise the task as far
        ' as it was configured.
        Return task
    End Function

    ''' <summary>
    ''' Call back from BeginInvoke() of startWriteToDevice().
    ''' </summary>
    ''' <param name="ar">Represents the status of an asynchronous operation</param>
    ''' <remarks>
    ''' This function is called when startWriteToDevice() is finished (normal or abnormal).
    ''' </remarks>
    Private Sub endWriteToDeviceCallback(ByVal ar As IAsyncResult)
        Dim result As IAsyncResult
        Try
            '' Get return value of startWriteToDevice() from IAsyncResult object
            Dim task As MfpAccessAsyncDelegate = CType(ar.AsyncState, MfpAccessAsyncDelegate)
            ' EndInvoke rethrows any exception that escaped startWriteToDevice. In that case the
            ' Catch below swallows it and updateLoadResult is never queued.
            Dim device As CAbstractMfpAccess = task.EndInvoke(ar)
            '' Start a task to update UI (same thread with UI components)
            Dim updateAfterLoad As New updateLoadResultDelegate(AddressOf updateLoadResult)
            ' The callback runs on the worker thread. Control.BeginInvoke queues updateLoadResult
            ' onto the UI thread, so the wizard state and the timer flag are only changed there.
            result = Me.BeginInvoke(updateAfterLoad, New Object() {device})
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' update load result after loading task finish
    ''' </summary>
    ''' <param name="_AbstractMfpAccess"></param>
    ''' <remarks></remarks>
    Private Sub updateLoadResult(ByVal _AbstractMfpAccess As CAbstractMfpAccess)
        ' Stays 0 on success; the failure branch overwrites it.
        Dim iResuleStatus As Integer = 0
        Dim bResuleStatus As Boolean
        Dim strExecMessage As String = ""
        Dim strExecErrInfo As String = ""
        ' If the task is Nothing, reading Result throws and is caught. The Finally still sets
        ' myTaskEnd, so the timer ends the step in either case.
        Try
            bResuleStatus = _AbstractMfpAccess.Result

            If bResuleStatus Then ' success
                ' On success, SourceDeviceV30B is replaced by the loaded device before its
                ' SysObjectId and HostAddress are overwritten. The order matters because the
                ' assignments target the new object.
                m_WizardSetting.SourceDeviceManagementInfo.ResultStatus = CDeviceManagementInfo.EResultStatus.Success
                m_WizardSetting.SourceDeviceV30B = _AbstractMfpAccess.TargetDevice
                m_WizardSetting.SourceDeviceV30B.SysObjectId = m_WizardSetting.SourceDeviceManagementInfo.SysObjectId
                m_WizardSetting.SourceDeviceV30B.HostAddress = _AbstractMfpAccess.HostAddress
                iResuleStatus = 0
                strExecMessage = My.Resources.DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_CommonCompleteSuccess

                ' Order of events is access result, then unlock, then the changed device info. The
                ' failure branch never raises OnChangeDeviceManagementInfo.
                RaiseEvent OnDeviceAccessEvent(m_WizardSetting.SourceDeviceManagementInfo, True, iResuleStatus, strExecMessage, strExecErrInfo)
                RaiseEvent OnDeviceLockEvent(m_WizardSetting.SourceDeviceManagementInfo, True)
                RaiseEvent OnChangeDeviceManagementInfo(m_WizardSetting.SourceDeviceManagementInfo)
            Else
                ' Error code -1 means a general failure. A log-status string narrows it to 71 for
                ' NearFull or 70 for Full, and both set FaultStatus to LogFull.
                iResuleStatus = -1
                m_WizardSetting.SourceDeviceManagementInfo.ResultStatus = CDeviceManagementInfo.EResultStatus.Fault

                ' The literal is the receiver, so a Nothing LogStatusString compares as not equal
                ' instead of throwing.
                If "NearFull".Equals(_AbstractMfpAccess.LogStatusString) Then
                    m_WizardSetting.SourceDeviceManagementInfo.FaultStatus = CDeviceManagementInfo.EFaultStatus.LogFull
                    iResuleStatus = 71
                ElseIf "Full".Equals(_AbstractMfpAccess.LogStatusString) Then
                    m_WizardSetting.SourceDeviceManagementInfo.FaultStatus = CDeviceManagementInfo.EFaultStatus.LogFull
                    iResuleStatus = 70
                End If
                strExecMessage = My.Resources.DRADEVIO_bt_psa_PluginFunction_BulkCopyPlus_CommonCompleteError
                RaiseEvent OnDeviceAccessEvent(m_WizardSetting.SourceDeviceManagementInfo, True, iResuleStatus, strExecMessage, strExecErrInfo)
                RaiseEvent OnDeviceLockEvent(m_WizardSetting.SourceDeviceManagementInfo, True)
            End If
        Catch ex As Exception
        Finally
            '' task completed 
            myTaskEnd = True
        End Try
    End Sub

    ''' <summary>
    ''' ObserverTimer_Tick
    ''' if task completed  , show next button and goto next UI
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ObserverTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The timer ticks on the UI thread, and myTaskEnd is only set on the UI thread, so polling
        ' it here needs no locking.
        If myTaskEnd Then
            '' task completed, stop the timer
            ObserverTimer.Stop()
            '' enable the next button
            m_NextEnable = True
            ' Next is enabled and the host notified before navigating. DoEvents lets that change
            ' be processed before the page switches.
            RaiseEvent OnButtonEnableChanged()
            '' process the free event
            Application.DoEvents()

            ' isSuccess can still turn a successful load into a Fault depending on the device's
            ' authentication mode.
            If isSuccess() Then
                '' goto next page if success
                RaiseEvent OnNextEvent()
            Else
                '' otherwise show the previous page
                RaiseEvent OnBackEvent()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Check load result
    '''　TRUE: Success, FALSE: Failure
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function isSuccess() As Boolean
        ' Each check applies only when user info is to be loaded. They are tested in a fixed
        ' order: no authentication, then server authentication, then IC card. The first match sets
        ' FaultStatus and returns.
        If m_WizardSetting.SourceDeviceManagementInfo.ResultStatus = CDeviceManagementInfo.EResultStatus.Success Then

            '' user information with no authentication
            If m_WizardSetting.SourceDeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.UserInfo).DoLoad AndAlso _
                m_WizardSetting.SourceDeviceV30B.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.NoUseAuth Then
                m_WizardSetting.SourceDeviceManagementInfo.ResultStatus = CDeviceManagementInfo.EResultStatus.Fault
                m_WizardSetting.SourceDeviceManagementInfo.FaultStatus = CDeviceManagementInfo.EFaultStatus.OAuthUserInfo
                Return False
            End If

            '' user information with server authentication
            If m_WizardSetting.SourceDeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.UserInfo).DoLoad AndAlso _
                m_WizardSetting.SourceDeviceV30B.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer() Then
                m_WizardSetting.SourceDeviceManagementInfo.ResultStatus = CDeviceManagementInfo.EResultStatus.Fault
                m_WizardSetting.SourceDeviceManagementInfo.FaultStatus = CDeviceManagementInfo.EFaultStatus.SADMUserInfo
                Return False
            End If

            '' Simple(IC Card)
            If m_WizardSetting.SourceDeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.UserInfo).DoLoad AndAlso _
                m_WizardSetting.SourceDeviceV30B.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.ICCard Then
                m_WizardSetting.SourceDeviceManagementInfo.ResultStatus = CDeviceManagementInfo.EResultStatus.Fault
                m_WizardSetting.SourceDeviceManagementInfo.FaultStatus = CDeviceManagementInfo.EFaultStatus.ICCardUserInfo
                Return False
            End If
            Return True
        Else
            Return False
        End If
    End Function

#End Region

    ''' <summary>
    ''' asynchronous load progress event handler for execute
    ''' </summary>
    ''' <param name="hostAddress">host IP address</param>
    ''' <param name="progressValue">progress value after changed</param>
    ''' <remarks></remarks>
    Private Sub MfpAccess_OnProgress(ByVal hostAddress As String, ByVal progressValue As Double)
        '' Start a task to update UI (same thread with UI components)
        Dim updateLoadStep As New updateLoadProgressDelegate(AddressOf updateLoadProgress)
        ' Progress is raised on the worker thread. The UI update is queued without waiting, so the
        ' load is not blocked by painting.
        Dim result As IAsyncResult = Me.BeginInvoke(updateLoadStep, New Object() {hostAddress, progressValue})
    End Sub

    ''' <summary>
    ''' delegate for update synchronous load progress is called by asynchronous load progress
    ''' </summary>
    ''' <param name="hostAddress">host IP address</param>
    ''' <param name="progressValue">progress value after changed</param>
    ''' <remarks></remarks>
    Public Delegate Sub updateLoadProgressDelegate(ByVal hostAddress As String, ByVal progressValue As Double)

    ''' <summary>
    ''' delegate for update synchronous load result is called by asynchronous load result
    ''' </summary>
    ''' <param name="device">Loaded device information</param>
    ''' <remarks></remarks>
    Public Delegate Sub updateLoadResultDelegate(ByVal device As CAbstractMfpAccess)

    ''' <summary>
    ''' synchronous load progress
    ''' </summary>
    ''' <param name="hostAddress">host IP address</param>
    ''' <param name="progressValue">progress value after changed</param>
    ''' <remarks></remarks>
    Private Sub updateLoadProgress(ByVal hostAddress As String, ByVal progressValue As Double)
        Dim val As Integer
        ' progressValue is a percentage scaled onto Maximum 10000. For example, 37.5 gives 3750.
        ' Convert.ToInt32 rounds half to even, so 12.345 gives 1234.5, which becomes 1234.
        val = Convert.ToInt32(ProgressBar1.Maximum * progressValue / 100)
        ' Clamped so a value above 100 percent cannot exceed Maximum, where setting Value would
        ' throw.
        If val > ProgressBar1.Maximum Then
            val = ProgressBar1.Maximum
        End If
        ProgressBar1.Value = val
    End Sub

    ''' <summary>
    ''' cancel to go to next panel
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function DoCancel() As Boolean Implements IWizardPanel.DoCancel
        ' Always refuses cancel while this step is shown.
        Return False
    End Function

    ''' <summary>
    ''' update status of target device after loaded
    ''' </summary>
    ''' <remarks></remarks>
    Public Event OnDeviceAccessEvent(ByVal deviceInfo As CDeviceManagementInfo, ByVal accessDone As Boolean, ByVal errorCode As Integer, ByVal execMessage As String, ByVal execErrInfo As String) Implements IWizardPanel.OnDeviceAccessEvent
    Public Event OnDeviceLockEvent(ByVal deviceInfo As CDeviceManagementInfo, ByVal accessDone As Boolean) Implements IWizardPanel.OnDeviceLockEvent

    Public Sub RefreshListView() Implements IWizardPanel.RefreshListView

    End Sub
End Class
End Namespace
