' Writes edited device data from DeviceData back to a connected device, then reads the device back
' so the caller gets a result built from what the device now holds. Execute wraps WriteDeviceInfo.
' WriteDeviceInfo connects, logs in, takes the device lock and checks the audit log, then writes
' the admin, authentication and address sections as DeviceManagementInfo selects them, and finally
' reads box data. A large authentication or address write takes a package path instead of
' item-by-item requests: the requests are queued, started, and their results arrive asynchronously
' in DevRptCallBack, which shares m_PackageWriteResult, m_ReceivedRptCallback and m_CountDownValue
' with a polling loop. Lock release, logout and logger close always happen in WriteDeviceInfo's
' Finally block, in that order.
Imports System.Collections.Specialized
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.OpenAPISDK.BaseLayer.DevRequest
Imports System.IO

Imports DRADEVIO.bt.psa.v4.SdkLibV521.Logger
Imports DRADEVIO.bt.psa.v4.SdkLibV521.Util
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV521
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth

Imports DRADEVIO.bt.psa.v4.SdkLibV521.Converter
Imports DRADEVIO.bt.psa.v4.SdkLibV521.Gui.Utility
Imports DRADEVIO.bt.psa.v4.Utility

Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports System.Threading


Namespace SdkLibV521.ComSequence
''' <summary>
''' Runs one detail-write job for a single device behind the IComExecutable contract. The GUI reads
''' progress through NextProgress, NextDevice and PauseProgress, and reads the outcome through
''' Device, ExecuteResult and the error properties after TakEnd has been raised.
''' </summary>
Public Class CDetailInfoWriteSequence
    Inherits CSdkSequence
    Implements IComExecutable
    Public Event OnProgress(ByVal percentage As Integer)
    ''' <summary>
    ''' Holds the device object handed back to the caller through the Device property. Execute fills
    ''' it from the target device before the write and overlays the read-back sections on success.
    ''' </summary>
    Private m_ResultDevice As DRADEVIO.bt.psa.v4.DataObjectV521.CDevice
    ''' <summary>
    ''' Passed unchanged to CLocalFileConctol.SaveToCacheFile when the result is cached after a
    ''' successful write.
    ''' </summary>
    Private m_CryptoKey As String
    ''' <summary>
    ''' Set from isModifiedOperationLevel at the end of both authentication write paths.
    ''' WriteAddressData reads it to decide whether a mismatch in the abbreviation, group or
    ''' program-key configuration is tolerated. If authentication is not written, it keeps its last
    ''' value, which starts as False.
    ''' </summary>
    Private IsModedOperation As Boolean = False

    ''' <summary>
    ''' Created per package write by DevReqManagerFactory and set back to Nothing in that write's
    ''' Finally block, so it is only non-Nothing while a package write is in progress.
    ''' </summary>
    Private m_DevReqManager As DevReqManager
    ''' <summary>
    ''' Set by DevRptCallBack when the last package result report (FILEID_LAST) arrives. Both
    ''' package writers clear it before starting and poll it to end their wait loops early.
    ''' </summary>
    Private m_ReceivedRptCallback As Boolean = False
    ''' <summary>
    ''' Multiplied by 1000 before being handed to SetCallBackTimeout, so the manager receives
    ''' 600000.
    ''' </summary>
    Private Const CALLBACK_TIMEOUT As Integer = 600

    ''' <summary>
    ''' Result exposed through ExecuteResult. Execute assigns it from WriteDeviceInfo and forces it
    ''' to False when an exception escapes.
    ''' </summary>
    Private m_ExecuteResult As Boolean

    ''' <summary>
    ''' Form used as the owner of the audit-log message boxes, and disabled and re-enabled around
    ''' them by progressSuspend and progressResume. Both helpers dereference it, so it must be set
    ''' through Parent before a dialog can appear.
    ''' </summary>
    Private m_Parent As System.Windows.Forms.Form

    ''' <summary>
    ''' Raised with False just before a modal prompt and with True after it, so a listener can pause
    ''' its own progress display while the user answers.
    ''' </summary>
    Public Event PauseProgress(ByVal isContinue As Boolean) Implements IComExecutable.PauseProgress

    ''' <summary>
    ''' Raised exactly once per Execute call, from its outer Finally block, whether the write
    ''' succeeded, failed or threw.
    ''' </summary>
    Public Event TakEnd() Implements IComExecutable.TakEnd

    ''' <summary>
    ''' Reads and writes the inherited m_DeviceManagementInfo field. Execute passes this value to
    ''' WriteDeviceInfo and isDoLoad, so it must be set before Execute runs.
    ''' </summary>
    Public Property DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
        Get
            Return m_DeviceManagementInfo
        End Get
        Set(ByVal value As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
            m_DeviceManagementInfo = value
        End Set
    End Property

    ''' <summary>
    ''' Carries an absolute percentage rather than an increment. Execute and WriteDeviceInfo raise
    ''' it with fixed steps such as 10, 20, 40, 50, 90 and 100.
    ''' </summary>
    Public Event NextProgress(ByVal val As Double) Implements IComExecutable.NextProgress

    ''' <summary>
    ''' Stores the result of _TargetDevice.Copy() as m_targetDevice, together with the two
    ''' box-creation options. The log and data folders go to the base sequence. m_CreateUserBoxAuto
    ''' may later be forced to False by WriteDeviceInfo.
    ''' </summary>
    Public Sub New(ByVal _TargetDevice As DRADEVIO.bt.psa.v4.DataObjectV521.CDevice, ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String, ByVal _CreateUserBoxAuto As Boolean, ByVal _BoxNameToUserName As Boolean)
        MyBase.New(_LogFolder, _DataFolder)
        m_CryptoKey = _CryptoKey
        Me.m_targetDevice = _TargetDevice.Copy()
        Me.m_CreateUserBoxAuto = _CreateUserBoxAuto
        Me.m_BoxNameToUserName = _BoxNameToUserName
    End Sub

    ''' <summary>
    ''' Runs the whole write and then builds m_ResultDevice for the caller. An exception ends it as
    ''' a failure. TakEnd is raised on every path.
    ''' </summary>
    Public Sub Execute() Implements IComExecutable.Execute
        ' The inner Try turns any exception into a failed result. The outer Finally guarantees
        ' TakEnd even if that handling itself fails.
        Try
            Try
                ' Lets the UI thread process pending messages before the long, blocking device
                ' conversation begins.
                System.Windows.Forms.Application.DoEvents()
                RaiseEvent NextProgress(10.0)

                If (m_targetDevice Is Nothing) Then
                    m_ExecuteResult = False
                End If
                ' m_ResultDevice starts as a copy of the target. Sections are only replaced with
                ' device read-back data below when the write succeeded; otherwise the caller gets
                ' the pre-write copy.
                m_ResultDevice = m_targetDevice.Copy()
                ' WriteDeviceInfo reassigns m_targetDevice to its argument, here the same object.
                ' All the read-back sections copied below therefore come from the DeviceDataB02
                ' that this call refreshed.
                m_ExecuteResult = WriteDeviceInfo(m_targetDevice, Me.m_DeviceManagementInfo)
                RaiseEvent NextProgress(100.0)
                If m_ExecuteResult Then
                    m_ResultDevice.AdminDeviceInfo = m_targetDevice.AdminDeviceInfo.Copy()
                    m_ResultDevice.DeviceDataB02.DeviceAdminSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy()
                    ' Authentication and address sections are copied only when their load config
                    ' has DoLoad set, matching the sections WriteDeviceInfo chose to process.
                    ' Admin settings and boxes are copied unconditionally.
                    If (isDoLoad(Me.m_DeviceManagementInfo, EFunction.Authentication)) Then
                        m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy()
                    End If

                    If (isDoLoad(Me.m_DeviceManagementInfo, EFunction.Address)) Then
                        m_ResultDevice.DeviceDataB02.Address = m_targetDevice.DeviceDataB02.Address.Copy()
                    End If
                    ' Box data is always copied because WriteDeviceInfo always reaches its Box
                    ' step on success, whichever sections were selected.
                    m_ResultDevice.DeviceDataB02.DeviceBox = m_targetDevice.DeviceDataB02.DeviceBox.Copy()

                    ' The result's DeviceData becomes a copy of the read-back data, so the
                    ' caller's edit view starts from what the device reported.
                    m_ResultDevice.DeviceData = m_targetDevice.DeviceDataB02.Copy()
                    ' Cached only on success, using the shared data folder and the key given to
                    ' the constructor.
                    CLocalFileConctol.SaveToCacheFile(m_targetDevice, m_DataFolder, Me.m_DeviceManagementInfo, m_CryptoKey)

                End If
            Catch ex As Exception
                ' Any exception from the copies, the write or the cache save ends as a failure
                ' with no further detail, apart from whatever LastError already holds.
                m_ExecuteResult = False
            End Try
        Finally
            RaiseEvent TakEnd()
        End Try
    End Sub

    ''' <summary>
    ''' Runs the full device session and returns True only if every selected step succeeded. The
    ''' parameter is named like the inherited field m_DeviceManagementInfo, so inside this method
    ''' the name refers to the argument, while DevRptCallBack and the property use the field. Any
    ''' exception falls into the empty Catch and the function returns its default, False. Cleanup in
    ''' Finally runs on every return path.
    ''' </summary>
    Public Function WriteDeviceInfo(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV521.CDevice, ByVal m_DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As Boolean

        m_targetDevice = _Device
        'JSA_FCNV1_0009
        'Backup device information
        m_BeforeDeviceData = m_targetDevice.DeviceDataB01.Copy()

        ' Keeps a copy of the edited data taken before any write. DeviceDataB01 is also copied
        ' just above, so both states stay available to the base sequence.
        m_AfterDeviceData = m_targetDevice.DeviceData.Copy()

        ' Cleared here so the Finally block fetches the OpenAPI error detail only when a step in
        ' this run has set an error.
        Me.LastError = ESDKLIBERROR.NO_ERROR


        m_DeviceManagementInfo = m_DeviceManagementInfo


        RaiseEvent NextProgress(20.0)
        ' These flags tell the Finally block which cleanup steps apply. deviceAdminFlg gates
        ' Logout and deviceLockFlg gates ExitDeviceLock, so a failure before either step skips the
        ' matching release.
        Dim loginFlg As Boolean = False
        Dim deviceLockFlg As Boolean = False
        Dim deviceAdminFlg As Boolean = False
        Try

            ' A failed connection returns before login, so neither flag is set and Finally
            ' performs no logout or lock release.
            If Not Connect(m_DeviceManagementInfo) Then '通信試験
                Me.LastError = ESDKLIBERROR.CONNECT
                Return False
            End If
            loginFlg = True

            ' A failed login returns while deviceAdminFlg is still False, so no Logout is sent for
            ' a session that never opened.
            If Not Login() Then

                Me.LastError = ESDKLIBERROR.LOGIN
                Return False
            End If
            ' Set right after a successful login so every later failure, including the audit-log
            ' prompts, still leads to Logout in Finally.
            deviceAdminFlg = True
            ' Optional pause after login. The same wait is repeated after lock release and after
            ' logout in Finally; a value of zero skips all three.
            If AFTER_LOGIN_WAIT <> 0 Then
                Thread.Sleep(AFTER_LOGIN_WAIT)
            End If

            ' Admin data is read before the lock so the password and HDD checks below can use the
            ' read-back DeviceDataB02 settings. Its failure leaves LastError to whatever that call
            ' set.
            If Not GetAdminDataCommon() Then
                Return False
            End If
            'JSA_FCIV2_0043 START
            If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.IsPasswordAgreement() _
            OrElse (Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled) Then
                ' Automatic private-box creation is turned off for the rest of this run when the
                ' password agreement check is true or no HDD is reported installed. WriteAuthData
                ' and WriteAuthDataByPackage both read this flag.
                m_CreateUserBoxAuto = False
            End If
            'JSA_FCIV2_0043 END
            If (Not EnterDeviceLock()) Then
                ' The lock is taken only after login and admin read. A failure here leaves
                ' deviceLockFlg False, so Finally skips ExitDeviceLock but still logs out.
                Me.LastError = ESDKLIBERROR.DEVICE_LOCK

                Return False
            End If


            ' From here on every return path releases the device lock in Finally.
            deviceLockFlg = True
#If Not NO_KEEP_FLAG Then

            '------------------------------------------------------------------
            '   Start of Audit Log Full Check JSA_FCNV1_0015
            '------------------------------------------------------------------
            Dim auditLogStatus As EAuditLogStatus
            ' The audit-log state is checked before anything is written. A failure to read it is
            ' reported as GET_SUPPORTFUNCTION and stops the run.
            If Not GetAuditLogStatus(auditLogStatus) Then
                Me.LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                Return False
            End If

            '------------------------------------------------------------------
            ' If State is full, stop the operation. ERROR_MSG, ERROR_2015
            '------------------------------------------------------------------
            If auditLogStatus = EAuditLogStatus.Full Then
                ' Full stops the write after an error dialog. The dialog is bracketed by
                ' progressSuspend and progressResume so the owner form is disabled and progress
                ' paused only while it is shown.
                Dim objMessageBox As New CMessageBox()
                progressSuspend()
                CMessageBox.ShowError(Me.m_Parent, "ERROR_LOG_FULL")
                progressResume()
                Me.LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION

                Return False
            End If

            ' If auditLogStatus is NearFull, display 'Caution', but keep going.
            If auditLogStatus = EAuditLogStatus.NearFull Then
                ' NearFull asks the user. Answering No stops with USER_CANCEL, while Yes resumes
                ' progress and continues. Both branches re-enable the form before leaving.
                Dim objMessageBox As New CMessageBox()
                progressSuspend()
                If CMessageBox.ShowYesNoWarning(Me.m_Parent, "WARNING_LOG_NEARFULL") = System.Windows.Forms.DialogResult.No Then
                    progressResume()
                    Me.LastError = CSdkSequence.ESDKLIBERROR.USER_CANCEL
                    Return False
                End If
                progressResume()
            End If
            '' End of JSA_FCNV1_0015
#End If
            ' The admin section is written and then read back immediately, so DeviceDataB02
            ' reflects the device before the authentication and address steps compare against it.
            RaiseEvent NextProgress(40)
            If m_DeviceManagementInfo.IsLoadFunction(EFunction.Admin) Then
                If (Not WriteAdminData()) Then
                    Return False
                End If

                If (Not GetAdminData()) Then
                    Return False
                End If

            End If

            ' Finds an event named NowExcutingStatus on the runtime type by reflection and
            ' attaches OnNextDevice to it, so those status strings are re-raised as NextDevice. If
            ' no such event exists, eventInfo is Nothing, the next line throws, and the function
            ' returns False through the empty Catch. This method does not remove the handler.
            Dim t As Type = Me.GetType()
            Dim eventInfo As System.Reflection.EventInfo = t.GetEvent("NowExcutingStatus")
            Dim tDelegate As Type = eventInfo.EventHandlerType

            Dim eventMethodInfo As System.Reflection.MethodInfo = (GetType(CDetailInfoWriteSequence)).GetMethod("OnNextDevice")
            Dim eventDelegate As System.Delegate = System.Delegate.CreateDelegate(tDelegate, Me, eventMethodInfo)
            Dim addHandler1 As System.Reflection.MethodInfo = eventInfo.GetAddMethod()
            Dim args() As Object = {eventDelegate}
            ' Invoking the event's add accessor with the delegate is the reflective equivalent of
            ' AddHandler on this instance.
            addHandler1.Invoke(Me, args)
            RaiseEvent NextProgress(50)
            ' The GoTo labels implement section skipping: with authentication unselected, control
            ' jumps to Address, and with address unselected, it jumps to Box, which always runs.
            If Not m_DeviceManagementInfo.IsLoadFunction(EFunction.Authentication) Then
                GoTo Address
            End If

' Authentication section. A write is sent only when something actually changed; the read-back
' through GetAuthData below runs either way.
Authentication:

            ' To check if there is modified data in each authentication users.
            Dim isModifiedUser As Boolean = False

            ' A difference anywhere in the Authentication object counts as a change. Its
            ' AuthSetting EditFlag is forced to Registered, which is the condition WriteAuthData
            ' later uses to decide whether to send the permanent authentication setting.
            If Not m_targetDevice.DeviceData.Authentication.Equals(m_targetDevice.DeviceDataB02.Authentication) Then
                ' If Authentication setting are changed,
                isModifiedUser = True
                If m_targetDevice.DeviceData.Authentication.AuthSetting.EditFlag <> DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered Then
                    m_targetDevice.DeviceData.Authentication.AuthSetting.EditFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered
                End If
            End If

            ' The user, track and operation-level scans run only while no change has been found
            ' yet. The first positive check skips the rest; only entries flagged Modified count.
            If Not isModifiedUser Then
                ' If there is the modified user setting.
                For i As Integer = 0 To m_targetDevice.DeviceData.Authentication.UserCollection.Count - 1
                    If m_targetDevice.DeviceData.Authentication.UserCollection(i).EditFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified Then
                        isModifiedUser = True
                    End If
                Next
            End If

            If Not isModifiedUser Then
                ' If there is the modified track setting.
                For i As Integer = 0 To m_targetDevice.DeviceData.Authentication.TrackCollection.Count - 1
                    If m_targetDevice.DeviceData.Authentication.TrackCollection(i).EditFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified Then
                        isModifiedUser = True
                    End If
                Next
            End If

            If Not isModifiedUser Then
                ' If there is the modified operation setting.
                isModifiedUser = isModifiedOperationLevel()
            End If

            ' NextDevice with an empty string clears the status text the GUI shows after the
            ' detailed per-item messages of the write.
            If isModifiedUser Then
                If (Not WriteAuthData()) Then

                    Return False
                Else
                    RaiseEvent NextDevice("")
                End If

            End If

            ' The read-back runs even when nothing was written, so DeviceDataB02.Authentication is
            ' always fresh when Execute copies it.
            If (Not GetAuthData()) Then
                Return False
            End If

' Address section. Unlike authentication, it is written whenever it is selected, without a change
' check here; WriteAddressData itself builds only the differing entries.
Address:
            RaiseEvent NextProgress(90)
            If Not m_DeviceManagementInfo.IsLoadFunction(EFunction.Address) Then
                GoTo Box
            End If

            If (Not WriteAddressData()) Then

                Return False
            Else
                RaiseEvent NextDevice("")
            End If

            ' After the address write, the address data plus the TSI and fax permanent settings
            ' are read back so the result reflects the device. Any failure ends the run.
            If (Not GetAddressData()) Then
                Return False
            End If

            If (Not GetDevicePermanentSetting_Tsi()) Then
                Return False
            End If

            If (Not GetDevicePermanentSetting_Fax()) Then
                Return False
            End If

' The Box step is reached on every successful path. It reads the box configuration first because
' the maximum user box count it reports bounds the GetBoxData call.
Box:
            If (Not GetBoxConfiguration()) Then
                Me.LastError = ESDKLIBERROR.GET_BOX_CONFIG
                Return False
            End If


            ' MaxNumberOfBox comes back from GetBoxConfiguration as a value that Convert.ToInt32
            ' turns into the box limit, for example 1000, passed to GetBoxData.
            If (Not GetBoxData(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox))) Then
                Return False
            End If

            ' When user boxes were read, box names inside abbreviation and program-key
            ' destinations are refreshed from the box list. The address data read above and the
            ' box data read here are combined on the read-back side.
            If Not m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList Is Nothing Then
                CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.AbbrCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
            End If

            ' The only True return. Finally still runs afterwards, but with LastError at NO_ERROR
            ' it skips the OpenAPI error fetch.
            Return True

        Catch ex As Exception

        Finally

            ' Cleanup order is fixed: fetch error detail while the session is still open, release
            ' the lock, wait, log out, wait, then close the logger. Any exception here is
            ' swallowed so it cannot replace the return value.
            RaiseEvent NextDevice("")
            Try
                ' The OpenAPI error detail is fetched only when some step set LastError, so a
                ' clean run does not issue the extra request.
                If Me.LastError <> ESDKLIBERROR.NO_ERROR Then
                    GetLastOpenApiError()
                End If
                RaiseEvent NextProgress(100)

                ' ExitDeviceLock runs only if EnterDeviceLock succeeded, so a failed lock attempt
                ' is not followed by a release request.
                If (Not deviceLockFlg) Then
                    ' If the device lock is not applied, skip the folowing processes.
                Else
                    ExitDeviceLock()
                End If
                ' To wait after the device lock release.
                If AFTER_LOGIN_WAIT <> 0 Then
                    Thread.Sleep(AFTER_LOGIN_WAIT)
                End If
                ' Logout is sent only after a successful Login, so a failed connection or login
                ' produces no logout request.
                If (Not deviceAdminFlg) Then
                    ' If the device login is not logged in, skip the folowing processes.
                Else
                    Logout()
                End If
                ' To wait after the device logout.
                If AFTER_LOGIN_WAIT <> 0 Then
                    Thread.Sleep(AFTER_LOGIN_WAIT)
                End If
                ' The logger is closed at the end of every WriteDeviceInfo call; LogFileName still
                ' reads its FileName afterwards.
                If myLogger Is Nothing Then

                Else
                    myLogger.Close()
                End If
                ' Forces a collection after the session, once the large data-object copies built
                ' during the write are no longer referenced.
                GC.Collect()
            Catch ex As Exception

            End Try

        End Try
    End Function



    Public Function ConfirmAdmin(ByVal m_DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As Boolean
    End Function

    'Added By V6 Start
    Public Property Device As DataObjectV521.CDevice Implements IComExecutable.Device
        Get
            ' Returns the object built by Execute, or whatever a caller assigned through the
            ' setter.
            Device = Me.m_ResultDevice
        End Get
        Set(ByVal value As DataObjectV521.CDevice)
            Me.m_ResultDevice = value
        End Set
    End Property

    ''' <summary>
    ''' Meaningful only after Execute has raised TakEnd; before that it is False.
    ''' </summary>
    Public ReadOnly Property ExecuteResult As Boolean Implements IComExecutable.ExecuteResult
        Get
            ExecuteResult = m_ExecuteResult
        End Get
    End Property

    ''' <summary>
    ''' Reports the fault code of the last OpenAPI fault as an integer, or -1 when no fault has been
    ''' recorded.
    ''' </summary>
    Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
        Set(ByVal Value As Integer)
            Me.m_Fault.faultcode = Value
        End Set
        Get
            If Me.m_Fault Is Nothing Then
                Return -1
            End If
            ' CInt converts faultcode, so it must be numeric text or a number, or the getter
            ' throws.
            LastSdkErrorInfo = CInt(Me.m_Fault.faultcode)
        End Get
    End Property

    ''' <summary>
    ''' Reads and writes the inherited m_LastError field directly, the same value the steps here set
    ''' through LastError.
    ''' </summary>
    Public Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
        Set(ByVal Value As ESDKLIBERROR)
            Me.m_LastError = Value
        End Set
        Get
            LastErrorInfo = Me.m_LastError
        End Get
    End Property


    ''' <summary>
    ''' Gives the fault string of the last OpenAPI fault, or a single space when no fault is
    ''' recorded.
    ''' </summary>
    Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
        Set(ByVal Value As String)
            Me.m_Fault.faultstring = Value
        End Set
        Get
            If (Me.m_Fault Is Nothing) Then
                LastOpenAPIErrorDetail = " "
            Else
                LastOpenAPIErrorDetail = Me.m_Fault.faultstring
            End If
        End Get
    End Property

    ''' <summary>
    ''' Must be set to a live form before Execute if the audit-log prompts can appear, because
    ''' progressSuspend and progressResume use it without checking.
    ''' </summary>
    Public Property Parent() As System.Windows.Forms.Form Implements IComExecutable.Parent
        Set(ByVal Value As System.Windows.Forms.Form)
            m_Parent = Value
        End Set
        Get
            Parent = m_Parent
        End Get
    End Property


    ''' <summary>
    ''' True only when the function's load config has DoLoad set and its LoadOption is DeviceToPSDA.
    ''' ItemByFunction must return an entry for the function.
    ''' </summary>
    Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _Function As EFunction) As Boolean
        'Check the function
        Dim objLoadConfig As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CLoadConfig
        objLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
        If (objLoadConfig.DoLoad AndAlso objLoadConfig.LoadOption = ELoadOption.DeviceToPSDA) Then
            Return True
        Else
            Return False
        End If
    End Function


    ''' <summary>
    ''' Unlike isLoadFromDevice, ignores LoadOption and returns the DoLoad flag alone. Execute uses
    ''' it to decide which read-back sections to copy into the result.
    ''' </summary>
    Private Function isDoLoad(ByVal _DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _Function As EFunction) As Boolean
        'Check the function
        Dim objLoadConfig As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CLoadConfig
        objLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
        If (objLoadConfig.DoLoad) Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Pause comes first and then the form is disabled; progressResume reverses the order. Every
    ''' progressSuspend must be paired with a progressResume, or the parent stays disabled.
    ''' </summary>
    Private Sub progressSuspend()
        RaiseEvent PauseProgress(False)
        Me.m_Parent.Enabled = False


    End Sub

    ''' <summary>
    ''' Re-enables the owner before signalling the listener, mirroring progressSuspend.
    ''' </summary>
    Private Sub progressResume()
        Me.m_Parent.Enabled = True
        RaiseEvent PauseProgress(True)

    End Sub

    ''' <summary>
    ''' Empty string when no logger exists, otherwise the name of the current log file.
    ''' </summary>
    Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
        Get

            If myLogger Is Nothing Then
                Return ""
            Else
                Return myLogger.FileName
            End If
        End Get
    End Property

#Region "Device data write private function"

    ''' <summary>
    ''' 認証機能情報書込み
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Function WriteAuthData() As Boolean

        ' Set from the device's authentication method string: "BiometricAuth" enables the
        ' biometric steps and "CardAuth" the IC card steps. Any other value leaves both False.
        Dim isBioMetric As Boolean = False ' for 3.5 or later, but 4.0 or older

        Dim isIcCard As Boolean = False ' for Only 4.0 or later


        ' Reads the device's current authentication data first so the conflict checks below
        ' compare against live device state, not a stale snapshot.
        If Not GetAuthData() Then
            Return False
        End If


        If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod = "BiometricAuth" Then
            isBioMetric = True
        End If
        If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod = "CardAuth" Then
            isIcCard = True
        End If

        ' If the device's AuthSetting now differs from the one in DeviceDataB01, the device
        ' changed since the edit started. The write stops with CONFLICT_AUTHDATA before anything
        ' is sent.
        If Not m_targetDevice.DeviceDataB02.Authentication.AuthSetting.Equals(m_targetDevice.DeviceDataB01.Authentication.AuthSetting) Then
            Me.LastError = ESDKLIBERROR.CONFLICT_AUTHDATA
            Return False
        End If

        ' When the device is in any simple auth or track mode, the edited AuthSetting must pass
        ' IsSameAuthModeForDetailWrite against the device's, or the write stops with
        ' CONFLICT_AUTHMODE_CHANGE.
        If ((m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode <> DataObjectV521.Device.UserAuth.CAuthSetting.EAuthModeSimple.None) OrElse _
            (m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleTrackMode <> DataObjectV521.Device.UserAuth.CAuthSetting.ETrackModeSimple.None)) Then
            If Not m_targetDevice.DeviceData.Authentication.AuthSetting.IsSameAuthModeForDetailWrite(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) Then
                Me.LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                Return False
            End If
        End If

        Dim isUserListDisplayChangeable As Boolean = True

        If m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
            ' if the setting is 'Server', the authentication system will be server, not the local.
            ' So update the user display check box to false.
            isUserListDisplayChangeable = False
        End If

        ' The biometric and IC card lists stay Nothing unless their mode is active; later steps
        ' use them only under the same flags.
        Dim BiometricList_Au102_Regist As CUserInfoCollection = Nothing
        Dim BiometricList_Au102_Delete As CUserInfoCollection = Nothing

        Dim registUserListOmitPublic As CUserInfoCollection
        Dim registPublicUserSetting As CUserInfo


        Dim registTrackList As CTrackInfoCollection


        Dim appendUserList As CUserInfoCollection


        Dim IcCardList_CCCD6Regist As CUserInfoCollection = Nothing
        Dim IcCardList_CCCD6Delete As CUserInfoCollection = Nothing

        Dim deleteList As CUserInfoCollection
        Dim deleteTrackList As CTrackInfoCollection

        Dim registBoxList As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Box.CUserBoxList
        Try
            ' All register, append and delete lists are built from the edited data before the size
            ' check, so the package decision sees the full amount of work.
            registUserListOmitPublic = CAuthDataUtility.CreateRegistUserList(m_targetDevice)
            registPublicUserSetting = CAuthDataUtility.CreateRegistPublicUserSetting(m_targetDevice)
            registTrackList = CAuthDataUtility.CreateRegistTrackList(m_targetDevice)
            appendUserList = CAuthDataUtility.CreateAppendUserList(m_targetDevice)
            If isBioMetric Then
                ' Biometric register and delete lists are built only for the Au102 device type,
                ' compared case-insensitively. Other biometric types leave both lists Nothing.
                If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType.ToUpper.Equals("Au102".ToUpper) Then
                    BiometricList_Au102_Regist = CAuthDataUtility.CreateBiometricRegiserUserList_Au102(Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection, registUserListOmitPublic)
                    BiometricList_Au102_Delete = CAuthDataUtility.CreateBiometricDeleteUserList_Au102(Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection, registUserListOmitPublic)
                End If
            End If
            If isIcCard Then
                ' IC card register and delete lists are derived from the device's current users
                ' and the users about to be registered.
                IcCardList_CCCD6Regist = CAuthDataUtility.CreateIcCardRegiserUserList(Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection, registUserListOmitPublic)
                IcCardList_CCCD6Delete = CAuthDataUtility.CreateIcCardDeleteUserList(Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection, registUserListOmitPublic)

            End If

            ' Users and tracks to delete are decided here, before any write changes the device.
            deleteList = CAuthDataUtility.CreateDeleteUserList(m_targetDevice)
            deleteTrackList = CAuthDataUtility.CreateDeleteTrackList(m_targetDevice)

            ' FileWriteCount is the per-item limit. -1 disables the package path, as does a device
            ' without an HDD.
            Dim loadCount As Integer = FileWriteCount

            ' If any single list exceeds the limit, the whole authentication write goes through
            ' WriteAuthDataByPackage and its result is returned directly. For example, with a
            ' limit of 100 and 150 users to register, the package path is taken even if the track
            ' and delete lists are small.
            If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled AndAlso _
            loadCount <> -1 Then
                If registUserListOmitPublic.Count > loadCount OrElse _
                    registTrackList.Count > loadCount OrElse _
                    appendUserList.Count > loadCount OrElse _
                    deleteList.Count > loadCount OrElse _
                    deleteTrackList.Count > loadCount Then
                    If Not WriteAuthDataByPackage(isBioMetric, isIcCard) Then
                        Return False
                    Else
                        Return True
                    End If
                End If

            End If

            ' For the item-by-item path, the register list is rebuilt with
            ' CreateRegistUserListOmitIcCard, replacing the list used for the size check and the
            ' biometric and IC list derivation.
            registUserListOmitPublic.Clear()
            registUserListOmitPublic = CAuthDataUtility.CreateRegistUserListOmitIcCard(m_targetDevice)

            ' The permanent authentication setting is sent only when Execute or WriteDeviceInfo
            ' flagged it Registered, which happens when the edited Authentication differed from
            ' the device's.
            If m_targetDevice.DeviceData.Authentication.AuthSetting.EditFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered Then
                If Not WriteDevicePermanentSetting_Authentication() Then
                    Me.LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If
            End If
            '------------------------------------------------------------------
            ' Set the authentication setting and the public user setting.
            ' -----------------------------------------------------------------
            m_targetDevice.DeviceDataB02.Authentication.AuthSetting = m_targetDevice.DeviceData.Authentication.AuthSetting.Copy()
            If isPublicOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                If Not WritePublicUser() Then
                    Me.LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If
            End If
            '----------------------------------------------------------------
            ' Delete unnecessary track data.
            '----------------------------------------------------------------
            If Not DeleteTrack(deleteTrackList) Then
                ' Tracks are deleted before any track update or append, so a freed track can be
                ' reused by the new entries.
                Me.LastError = ESDKLIBERROR.DELETE_TRACK
                Return False
            End If
            ' Track update, append and counter clear run only while track management is on in the
            ' edited setting. With it off, only the deletion above is sent.
            If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then

                '----------------------------------------------------------------
                ' Update the track information.
                '----------------------------------------------------------------
                If Not WriteTrackSettingForUpdate(registTrackList) Then
                    Me.LastError = ESDKLIBERROR.SET_TRACK
                    Return False
                End If

                '----------------------------------------------------------------
                ' Append new track information.
                '----------------------------------------------------------------
                If Not WriteTrackSettingForAppend(registTrackList) Then
                    Me.LastError = ESDKLIBERROR.SET_TRACK
                    Return False
                End If
                '----------------------------------------------------------------
                ' Clear the track problem counter(ClearProblemCount).
                '----------------------------------------------------------------
                If Not ClearTrackCounter(registTrackList) Then
                    Me.LastError = ESDKLIBERROR.SET_TRACK_COUNTER_CLEAR
                    Return False
                End If
            End If
            '----------------------------------------------------------------
            ' Delete unnecessary user auth data.
            '----------------------------------------------------------------
            If Not DeleteUserAuthSetting(deleteList) Then
                ' Users are deleted before registration, and after the track changes so the track
                ' links assigned below point at tracks that exist.
                Me.LastError = ESDKLIBERROR.DELETE_USER
                Return False
            End If

            ' User registration, counter clearing and biometric or IC data run only while user
            ' authentication is on in the edited setting.
            If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then

                If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    ' Track references on the users are checked against the edited track list
                    ' first, so a user is never registered with a link to a missing track.
                    updateLinkTrackID(registUserListOmitPublic, m_targetDevice.DeviceData.Authentication.TrackCollection)
                End If

                '----------------------------------------------------------------
                ' Regist the new user auth data.
                '----------------------------------------------------------------
                If Not RegistUserAuthSetting(registUserListOmitPublic, m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode) Then

                    ' Registration failure stops the write. Deletions already sent stay applied on
                    ' the device.
                    Me.LastError = ESDKLIBERROR.SET_USERAUTH

                    Return False
                End If


                ' Auth numbers are copied from the registered users into the biometric or IC list,
                ' so the auth data written below refers to the numbers the users now hold.
                If isBioMetric Then
                    CAuthDataUtility.UpdateAuthNo(registUserListOmitPublic, BiometricList_Au102_Regist)
                End If

                If isIcCard Then
                    CAuthDataUtility.UpdateAuthNo(registUserListOmitPublic, IcCardList_CCCD6Regist)
                End If
                ''----------------------------------------------------------------
                '' Clear the problem counter.
                ''----------------------------------------------------------------
                If Not ClearUserCounter(registUserListOmitPublic) Then
                    ' Problem counters are cleared after registration, so the clear acts on users
                    ' the device now has.
                    Me.LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER_CLEAR

                    Return False
                End If

                '----------------------------------------------------------------
                ' Delete and write the biometric information.
                '----------------------------------------------------------------

                If isBioMetric Then

                    ' For each mode, old auth data is deleted before new data is written, using
                    ' the lists built before any change.
                    If Not DeleteUserAuthData(BiometricList_Au102_Delete) Then
                        Me.LastError = ESDKLIBERROR.DELETE_USERAUTH_DATA
                        Return False

                    End If

                    If Not WriteUserAuthData(BiometricList_Au102_Regist) Then
                        Me.LastError = ESDKLIBERROR.SET_USERAUTH_DATA

                        Return False
                    End If
                End If

                If isIcCard Then


                    If Not DeleteUserAuthData(IcCardList_CCCD6Delete) Then
                        Me.LastError = ESDKLIBERROR.DELETE_USERAUTH_DATA
                        Return False

                    End If

                    If Not WriteUserAuthData(IcCardList_CCCD6Regist) Then
                        Me.LastError = ESDKLIBERROR.SET_USERAUTH_DATA

                        Return False
                    End If
                End If


            End If
            ' to sync  to the device setting.
            m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()
            ' The read-back user list is emptied and re-read so DeviceDataB02 holds the device's
            ' users after all the deletions and registrations.
            If Not GetUserAuthSetting() Then
                Return False
            End If
            ' Private boxes are created automatically only when the option survived the checks in
            ' WriteDeviceInfo and authentication is not server-based.
            If m_CreateUserBoxAuto Then
                If Not m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                    Dim boxNoList As New ArrayList
                    ' Boxes are planned for the appended users against the device's current box
                    ' list; boxNoList is a fresh list passed in for that call.
                    registBoxList = CAuthDataUtility.CreateRegistBoxList(appendUserList, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, boxNoList)
                    If (Not CreatePrivateBox(registBoxList, m_BoxNameToUserName)) Then
                        Me.LastError = ESDKLIBERROR.CREATE_BOX_PRIVATE
                        Return False
                    End If
                End If
            End If
            ' Recorded in the field as well as tested, because WriteAddressData reads
            ' IsModedOperation later in the same run.
            IsModedOperation = isModifiedOperationLevel()

            ' The operation level setting is written only when modified. A failure here is
            ' reported as GET_OPTION.
            If IsModedOperation AndAlso Not WriteOperationLevelSetting() Then
                Me.LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If
        Finally
            ' Clears the local references and the status line on every exit, including early
            ' returns, so a stopped write does not leave the last per-item message on screen.
            registUserListOmitPublic = Nothing
            registPublicUserSetting = Nothing
            registTrackList = Nothing
            registBoxList = Nothing
            BiometricList_Au102_Regist = Nothing
            BiometricList_Au102_Delete = Nothing
            IcCardList_CCCD6Regist = Nothing
            IcCardList_CCCD6Delete = Nothing
            deleteList = Nothing
            deleteTrackList = Nothing
            appendUserList = Nothing
            RaiseEvent NextDevice("")
        End Try

        Return True

    End Function

    ''' <summary>
    ''' Clears a user's track link when the track cannot be found in trackList, or when the found
    ''' track is flagged Registered. Lookup prefers the track name; the ID is used only when the
    ''' name fails isGoodKey and the ID passes both checks. A Nothing list leaves the users
    ''' untouched.
    ''' </summary>
    Private Sub updateLinkTrackID(ByVal userList As CUserInfoCollection, ByVal trackList As CTrackInfoCollection)
        If userList Is Nothing Then Exit Sub
        If trackList Is Nothing Then Exit Sub

        Dim user As Device.UserAuth.CUserInfo = Nothing
        Dim track As Device.UserAuth.CTrackInfo = Nothing

        For i As Integer = 0 To userList.Count - 1
            user = userList.Item(i)
            track = Nothing
            If isGoodKey(user.AuthUserSetting.TrackName) Then
                track = trackList.ItemByTrackName(user.AuthUserSetting.TrackName)
            ElseIf isGoodKey(user.AuthUserSetting.TrackID) _
            AndAlso isGoodId(user.AuthUserSetting.TrackID) Then
                ' The ID is stored as text and converted with Convert.ToInt32 for the lookup,
                ' which isGoodId is checked for just before.
                track = trackList.ItemByTrackID(Convert.ToInt32(user.AuthUserSetting.TrackID))
            End If

            If track Is Nothing _
            OrElse track.EditFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered Then
                user.AuthUserSetting.TrackName = ""
                user.AuthUserSetting.TrackID = ""
            End If

        Next
    End Sub

#End Region


#Region "Address data"
    ''' <summary>
    ''' Writes abbreviations, groups, program keys, their public boxes and S/MIME data, then TSI,
    ''' fax, program page names and scan settings. It returns False at the first failed step with a
    ''' matching LastError. It refreshes device data before comparing, and takes the package path
    ''' when any list is too large.
    ''' </summary>
    Protected Function WriteAddressData() As Boolean

        'Confirm the setting of MaxNumberOfAbbr without JobHistoryID
        If (Not GetAddressData()) Then
            ' Reads the device's current address data so the configuration checks and the delete
            ' and register lists use live device state.
            Return False
        End If

        ' A configuration that differs between the edited data and the device stops the write with
        ' DEVICE_CINFIG_CONFLICT, unless the operation level was modified in this run. The same
        ' rule applies to group and program-key configurations below.
        If (Not m_targetDevice.DeviceData.Address.AbbrConfiguration.Equals(m_targetDevice.DeviceDataB02.Address.AbbrConfiguration)) Then
            If (Not IsModedOperation) Then
                Me.LastError = ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
                Return False
            End If

        End If

        If (Not m_targetDevice.DeviceData.Address.GroupAbbrConfiguration.Equals(m_targetDevice.DeviceDataB02.Address.GroupAbbrConfiguration)) Then
            If (Not IsModedOperation) Then
                Me.LastError = ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
                Return False
            End If
        End If

        If (Not m_targetDevice.DeviceData.Address.ProgramKeyConfiguration.Equals(m_targetDevice.DeviceDataB02.Address.ProgramKeyConfiguration)) Then
            If (Not IsModedOperation) Then
                Me.LastError = ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
                Return False
            End If
        End If

        Dim deleteAbbrList As Device.Address.CAbbrCollection
        Dim deleteGroupAbbrList As Device.Address.CGroupAbbrCollection
        Dim deleteProgramKeyList As Device.Address.CProgramKeyCollection
        Dim addAbbrSmimeList As Device.Address.Parameter.CSMimeSettingList = Nothing
        Dim deleteAbbrSmimeList As Device.Address.Parameter.CSMimeSettingList = Nothing

        ' Register lists are built before the S/MIME lists, because getSetSmimeList compares each
        ' of these entries with the device entry of the same number.
        Dim registAbbrList = CAddressDataUtility.CreateRegistAbbrList(m_targetDevice)
        Dim registGroupAbbrList = CAddressDataUtility.CreateRegistGroupAbbrList(m_targetDevice)
        Dim registProgramKeyList = CAddressDataUtility.CreateRegistProgramKeyList(m_targetDevice)

        ' S/MIME lists come back through ByRef parameters: additions for changed or new settings,
        ' deletions for settings the edit removed.
        getSetSmimeList(registAbbrList, registProgramKeyList, addAbbrSmimeList, deleteAbbrSmimeList)

        Dim registPublicBoxList As Device.Box.CUserBoxList
        Dim registPublicBoxListForProgramKey As Device.Box.CUserBoxList

        ' Each hashtable links a position in the new public box list to the entry number that
        ' needs it. updateBoxId uses it to copy the created box ID into that entry.
        Dim htProgramKeyBoxList As New Hashtable
        Dim htAbbrBoxList As New Hashtable

        registPublicBoxList = CAddressDataUtility.CreateCreatePublicBoxList(registAbbrList, htAbbrBoxList)
        registPublicBoxListForProgramKey = CAddressDataUtility.CreateCreatePublicBoxList(registProgramKeyList, htProgramKeyBoxList)

        ' Delete lists are computed here, before the size check, so they take part in the package
        ' decision.
        deleteAbbrList = CAddressDataUtility.CreateDeleteAbbrList(m_targetDevice)
        deleteGroupAbbrList = CAddressDataUtility.CreateDeleteGroupAbbrList(m_targetDevice)
        deleteProgramKeyList = CAddressDataUtility.CreateDeleteProgramKeyList(m_targetDevice)

        Dim loadCount As Integer = FileWriteCount

        ' The same package rule as WriteAuthData: HDD installed, FileWriteCount not -1, and any
        ' delete or register list longer than the limit.
        If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled AndAlso _
        loadCount <> -1 Then
            If deleteAbbrList.Count > loadCount OrElse _
                deleteGroupAbbrList.Count > loadCount OrElse _
                deleteProgramKeyList.Count > loadCount OrElse _
                registAbbrList.Count > loadCount OrElse _
                registGroupAbbrList.Count > loadCount OrElse _
                registProgramKeyList.Count > loadCount Then
                ' Even on the package path, public boxes are created first through direct
                ' requests, so the entries queued in the package already carry the new box IDs.
                If (registPublicBoxList.Count > 0) Then
                    If CreatePublicBox(registPublicBoxList) Then
                        updateBoxId(registAbbrList, registPublicBoxList, htAbbrBoxList)
                    Else
                        Me.LastError = ESDKLIBERROR.CREATE_BOX_PUBLIC
                        Return False
                    End If
                End If

                If (registPublicBoxListForProgramKey.Count > 0) Then
                    If CreatePublicBox(registPublicBoxListForProgramKey) Then
                        updateBoxId(registProgramKeyList, registPublicBoxListForProgramKey, htProgramKeyBoxList)
                    Else
                        Me.LastError = ESDKLIBERROR.CREATE_BOX_PUBLIC
                        Return False
                    End If
                End If

                ' The package write covers deletions, registrations, photos and S/MIME. TSI and
                ' fax are then written directly, TSI before fax as in the per-item path.
                If Not WriteAddressDataByPackage(registAbbrList, registProgramKeyList) Then
                    Return False
                End If

                If (isModifiedTsiSetting()) Then
                    If Not WriteTsiSetting() Then
                        Me.LastError = ESDKLIBERROR.GET_OPTION
                        Return False
                    End If
                End If

                If (isModifiedFaxSetting()) Then
                    If Not WriteFaxSetting() Then
                        Me.LastError = ESDKLIBERROR.SET_PERMANENTFAX
                        Return False
                    End If
                End If

                ' Skips the per-item steps and rejoins at the shared final steps for program page
                ' names and scan settings.
                GoTo LastAddressJob
            End If

        End If

        '------------------------------------------------------------------
        ' Process deletion.
        '------------------------------------------------------------------
        If (Not DeleteAbbrSmime(deleteAbbrSmimeList)) Then
            ' S/MIME data is deleted first, then program keys and groups, and abbreviations last.
            ' This is the reverse of the registration order below, which creates abbreviations
            ' before the groups and program keys.
            Me.LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
            Return False
        End If

        ' Program keys are removed before groups and abbreviations.
        If (Not DeleteProgramKey(deleteProgramKeyList)) Then
            Me.LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
            Return False
        End If

        If (Not DeleteGroupAbbr(deleteGroupAbbrList)) Then
            Me.LastError = ESDKLIBERROR.DELETE_GROUP_ABBR
            Return False
        End If

        ' Abbreviations are deleted only after the program keys and groups above.
        If (Not DeleteAbbr(deleteAbbrList)) Then
            Me.LastError = ESDKLIBERROR.DELETE_ABBR
            Return False
        End If

        '------------------------------------------------------------------
        ' Process write.
        ' Process: Public Box to Store Address data
        '------------------------------------------------------------------
        If (registPublicBoxList.Count > 0) Then
            ' Public boxes are created before registering abbreviations so updateBoxId can put the
            ' device-assigned box ID into each abbreviation that refers to a new box.
            If CreatePublicBox(registPublicBoxList) Then
                updateBoxId(registAbbrList, registPublicBoxList, htAbbrBoxList)
            Else
                Me.LastError = ESDKLIBERROR.CREATE_BOX_PUBLIC
                Return False
            End If
        End If

        If (registPublicBoxListForProgramKey.Count > 0) Then
            If CreatePublicBox(registPublicBoxListForProgramKey) Then
                updateBoxId(registProgramKeyList, registPublicBoxListForProgramKey, htProgramKeyBoxList)
            Else
                Me.LastError = ESDKLIBERROR.CREATE_BOX_PUBLIC
                Return False
            End If
        End If

        '------------------------------------------------------------------
        ' Process: Abbreviateion Code / Shortcut / Program One-touch
        '------------------------------------------------------------------
        If (Not RegistAbbr(registAbbrList)) Then
            ' Abbreviations are registered before their photos, groups and program keys.
            Me.LastError = ESDKLIBERROR.REGIST_ABBR
            Return False
        End If

        ' Photo data is written after the abbreviations exist. A failure is reported as
        ' REGIST_ABBR like the registration itself.
        If (Not WriteAbbrPhotoData(registAbbrList)) Then
            Me.LastError = ESDKLIBERROR.REGIST_ABBR
            Return False
        End If

        If (Not RegistGroupAbbr(registGroupAbbrList)) Then
            Me.LastError = ESDKLIBERROR.REGIST_GROUPABBR
            Return False
        End If

        If (Not RegistProgramKey(registProgramKeyList)) Then
            Me.LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
            Return False
        End If
        '---------------------------------------------------------------
        ' Process: TSI data
        ' TSIをFaxより先に実行すること
        '---------------------------------------------------------------
        If (isModifiedTsiSetting()) Then
            ' TSI failures are reported as GET_OPTION, and fax failures below as SET_PERMANENTFAX.
            If Not WriteTsiSetting() Then
                Me.LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If
        End If

        '------------------------------------------------------------------
        ' Process: Fax
        '------------------------------------------------------------------
        If (isModifiedFaxSetting()) Then
            If Not WriteFaxSetting() Then
                Me.LastError = ESDKLIBERROR.SET_PERMANENTFAX
                Return False
            End If
        End If

        '------------------------------------------------------------------
        ' Process: S/MIME
        '------------------------------------------------------------------
        If (Not WriteAbbrSmime(addAbbrSmimeList)) Then
            ' New or changed S/MIME settings are written last, after the abbreviations and program
            ' keys they belong to exist. A failure is reported as REGIST_PROGRAMKEY.
            Me.LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
            Return False
        End If

' Both the package and per-item paths end here.
LastAddressJob:
        ' Program page names are written only when isModifiedProgramPageName reports a change.
        If (isModifiedProgramPageName()) Then
            If Not WriteProgramPageName() Then
                Me.LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                Return False
            End If
        End If

        ' Scan settings are sent only when the edited scan permanent setting differs from the
        ' device's read-back one.
        If Not m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.Equals( _
            m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan) Then
            If Not WriteAbbrScanSetting() Then
                Me.LastError = ESDKLIBERROR.REGIST_SCANSETTING
                Return False
            End If
        End If

        Return True

    End Function


    ''' <summary>
    ''' For each linkList entry, the key is the index of a created box in boxList and the value is
    ''' the abbreviation number. The created BoxID is copied into that abbreviation's box
    ''' destination. A Nothing or empty boxList changes nothing.
    ''' </summary>
    Private Sub updateBoxId(ByVal list As Device.Address.CAbbrCollection, ByVal boxList As Device.Box.CUserBoxList,
                            ByVal linkList As Hashtable)
        Dim getBoxNoHash As New Hashtable
        If Not boxList Is Nothing Then
            If boxList.Count = 0 Then
                Exit Sub
            End If

            ' Each key must index boxList and each value must name an abbreviation present in
            ' list, or the lookups fail.
            For Each key As Integer In linkList.Keys
                Dim box As Device.Box.CBoxInfo = boxList(key)
                Dim eachwritetarget As String = Convert.ToString(linkList.Item(key))
                Dim addressInf = list.ItemByAbbrNo(eachwritetarget)
                addressInf.SendConfiguration.AddressInfo.BoxMode.BoxID = box.BoxID
            Next

        End If

    End Sub

    ''' <summary>
    ''' Overload for program keys; the same rules apply, with the entry looked up by key number
    ''' instead of abbreviation number.
    ''' </summary>
    Private Sub updateBoxId(ByVal list As Device.Address.CProgramKeyCollection, ByVal boxList As Device.Box.CUserBoxList,
                            ByVal linkList As Hashtable)
        Dim getBoxNoHash As New Hashtable
        If Not boxList Is Nothing Then
            If boxList.Count = 0 Then
                Exit Sub
            End If

            For Each key As Integer In linkList.Keys
                Dim box As Device.Box.CBoxInfo = boxList(key)
                Dim eachwritetarget As String = Convert.ToString(linkList.Item(key))
                Dim addressInf = list.ItemByKeyNo(eachwritetarget)
                addressInf.SendConfiguration.AddressInfo.BoxMode.BoxID = box.BoxID
            Next

        End If

    End Sub
    ''' <summary>
    ''' Splits S/MIME work into adds and deletes by comparing each entry to be registered with the
    ''' device's entry of the same number. For example, if the edited entry has SmimeData "Exist"
    ''' and a setting that differs, it is added; if the edited entry lacks it while the device entry
    ''' has it, the device's setting is queued for deletion.
    ''' </summary>
    Private Sub getSetSmimeList(ByVal abbrList As Device.Address.CAbbrCollection, ByVal pgrList As Device.Address.CProgramKeyCollection, ByRef addList As Device.Address.Parameter.CSMimeSettingList, ByRef delList As Device.Address.Parameter.CSMimeSettingList)
        Dim ret As New Device.Address.Parameter.CSMimeSettingList
        Dim retDel As New Device.Address.Parameter.CSMimeSettingList
        Dim i As Integer
        For i = 0 To abbrList.Count - 1 Step 1
            ' Numbers are 1-based and the read-back collection is 0-based, so AbbrNo 12 reads
            ' index 11. The device collection must hold an entry at every registered number.
            Dim addInf = m_targetDevice.DeviceDataB02.Address.AbbrCollection(CType(abbrList(i).AbbrNo, Integer) - 1).SendConfiguration.AddressInfo
            ' An unchanged existing setting goes to neither list, so nothing is re-sent for it.
            If abbrList(i).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
                If Not addInf.SmimeSetting.Equals(abbrList(i).SendConfiguration.AddressInfo.SmimeSetting) Then
                    ret.Add(abbrList(i).SendConfiguration.AddressInfo.SmimeSetting)
                End If
            Else
                If addInf.SmimeData = "Exist" Then
                    retDel.Add(addInf.SmimeSetting)
                End If
            End If
            addInf = Nothing
        Next i
        ' The same rules as for abbreviations, applied to program keys by KeyNo. Both loops feed
        ' the same two lists.
        For i = 0 To pgrList.Count - 1 Step 1
            Dim addInf = m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection(CType(pgrList(i).KeyNo, Integer) - 1).SendConfiguration.AddressInfo
            If pgrList(i).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
                If Not addInf.SmimeSetting.Equals(pgrList(i).SendConfiguration.AddressInfo.SmimeSetting) Then
                    ret.Add(pgrList(i).SendConfiguration.AddressInfo.SmimeSetting)
                End If
            Else
                If addInf.SmimeData = "Exist" Then
                    retDel.Add(addInf.SmimeSetting)
                End If
            End If
            addInf = Nothing
        Next i
        addList = ret
        delList = retDel
    End Sub
    ''' <summary>
    ''' Abbreviation-only version of getSetSmimeList, used by the package writer, which queues
    ''' abbreviation and program-key S/MIME separately.
    ''' </summary>
    Private Sub getSetAbbrSmimeListForPackage(ByVal abbrList As Device.Address.CAbbrCollection, ByRef addList As Device.Address.Parameter.CSMimeSettingList, ByRef delList As Device.Address.Parameter.CSMimeSettingList)
        Dim ret As New Device.Address.Parameter.CSMimeSettingList
        Dim retDel As New Device.Address.Parameter.CSMimeSettingList
        Dim i As Integer
        For i = 0 To abbrList.Count - 1 Step 1
            Dim addInf = m_targetDevice.DeviceDataB02.Address.AbbrCollection(CType(abbrList(i).AbbrNo, Integer) - 1).SendConfiguration.AddressInfo
            If abbrList(i).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
                If Not addInf.SmimeSetting.Equals(abbrList(i).SendConfiguration.AddressInfo.SmimeSetting) Then
                    ret.Add(abbrList(i).SendConfiguration.AddressInfo.SmimeSetting)
                End If
            Else
                If addInf.SmimeData = "Exist" Then
                    retDel.Add(addInf.SmimeSetting)
                End If
            End If
            addInf = Nothing
        Next i

        addList = ret
        delList = retDel
    End Sub
    ''' <summary>
    ''' Program-key-only version of getSetSmimeList for the package writer.
    ''' </summary>
    Private Sub getSetProgramSmimeListForPackage(ByVal pgrList As Device.Address.CProgramKeyCollection, ByRef addList As Device.Address.Parameter.CSMimeSettingList, ByRef delList As Device.Address.Parameter.CSMimeSettingList)
        Dim ret As New Device.Address.Parameter.CSMimeSettingList
        Dim retDel As New Device.Address.Parameter.CSMimeSettingList
        Dim i As Integer
        For i = 0 To pgrList.Count - 1 Step 1
            Dim addInf = m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection(CType(pgrList(i).KeyNo, Integer) - 1).SendConfiguration.AddressInfo
            If pgrList(i).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
                If Not addInf.SmimeSetting.Equals(pgrList(i).SendConfiguration.AddressInfo.SmimeSetting) Then
                    ret.Add(pgrList(i).SendConfiguration.AddressInfo.SmimeSetting)
                End If
            Else
                If addInf.SmimeData = "Exist" Then
                    retDel.Add(addInf.SmimeSetting)
                End If
            End If
            addInf = Nothing
        Next i

        addList = ret
        delList = retDel
    End Sub

    Private Sub getDeleteSmimeList(ByVal abbrList As Device.Address.CAbbrCollection, ByVal pgrList As Device.Address.CProgramKeyCollection, ByRef delList As Device.Address.Parameter.CSMimeSettingList)

    End Sub

    ''' <summary>
    ''' Sends one change-owner request per Private box in the list, making Public the new owner. It
    ''' stops at the first rejected response, keeping that fault in m_Fault and returning False. An
    ''' exception also returns False. A list without Private boxes sends nothing and returns True.
    ''' </summary>
    Public Function ChangeBoxTypeToPublic(ByVal oUserBoxList As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Box.CUserBoxList) As Boolean

        Dim ienum As Integer = 0
        Dim iCount As Integer = 1000
        ChangeBoxTypeToPublic = True

        Dim strResourceMsg As String = CResourceUtility.GetResourceMessage("ChangeUserBoxOwnerMsg")
        ' The progress text is the resource message followed by count, "/", item number, "/",
        ' count. For 5 boxes, the first is reported as the message followed by "5/1/5".
        Dim strMsgEnd As String = strResourceMsg & Convert.ToString(oUserBoxList.Count) & "/"

        Dim strResourceMsg_delend As String = "/" & Convert.ToString(oUserBoxList.Count)

        Try

            For n As Integer = 0 To oUserBoxList.Count - 1

                Dim oBoxInfo As Device.Box.CBoxInfo = oUserBoxList.Item(n)

                ' Only boxes whose attribute is "Private" are changed; other boxes are skipped
                ' without a message.
                If oBoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then

                    RaiseEvent NextDevice(strMsgEnd & Convert.ToString(n + 1) & strResourceMsg_delend)

                    Dim userType As String = "1"

                    ' The request carries the session's auth and lock keys, so it only works
                    ' inside a logged-in, locked session.
                    Dim reqMsg As String = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>Public</UserType><UserName>Public</UserName><ServerIndex>1</ServerIndex><TrackID>{2}</TrackID></NewOwnerInfo><BoxInfo><BoxID>{3}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, userType, oBoxInfo.BoxID)
                    myLogger.XmlLog("DetailInfoWriteSequence_ChangeBoxTypeToPublic_In", reqMsg)
                    Dim respMsg As String = Me.m_Req.Request("AppReqChangeUserBoxOwner", ienum, iCount, reqMsg)
                    myLogger.XmlLog("DetailInfoWriteSequence_ChangeBoxTypeToPublic_Out", respMsg)
                    Me.m_Response = respMsg
                    ' Acknowledgement is judged by CMessageUtility.IsAck in the sequence's message
                    ' namespace. The full response is also kept in m_Response for later
                    ' inspection.
                    If Not CMessageUtility.IsAck(respMsg, Me.m_MessageNamespace) Then
                        Me.m_Fault = CMessageUtility.GetFault(respMsg, Me.m_MessageNamespace)
                        ChangeBoxTypeToPublic = False
                        Me.log("ChangeBoxTypeToPublic", False, oBoxInfo.BoxID, "Public")
                        Exit Function
                    Else
                        Me.log("ChangeBoxTypeToPublic", True, oBoxInfo.BoxID, "Public")
                    End If
                End If
            Next
        Catch e As Exception
            ChangeBoxTypeToPublic = False
            Me.log("ChangeBoxTypeToPublic", False, "Exception", "Public")
        End Try
    End Function
#End Region

#Region "Partial Declarations"

    ''' <summary>
    ''' Carries human-readable status text. An empty string is raised to clear the display after
    ''' each batch.
    ''' </summary>
    Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice

    ''' <summary>
    ''' Overall package outcome. Set True just before the package starts and only ever AND-ed or set
    ''' False by DevRptCallBack and the timeout, so any failed report makes the final result False.
    ''' </summary>
    Private m_PackageWriteResult As Boolean = False
    ''' <summary>
    ''' Watchdog for the package wait loop. Each poll tick decrements it, and each status report
    ''' from the device resets it to 50.
    ''' </summary>
    Private m_CountDownValue As Integer
    ''' <summary>
    ''' Per-item target and executed counts. DevRptCallBack sets each executed count as target minus
    ''' the number of entries in the report's error list.
    ''' </summary>
    Private m_nAbbrTargetCount As Integer = 0
    Private m_nAbbrExecutedCount As Integer = 0
    Private m_nGroupAbbrTargetCount As Integer = 0
    Private m_nGroupAbbrExecutedCount As Integer = 0
    Private m_nProgramKeyTargetCount As Integer = 0
    Private m_nProgramKeyExecutedCount As Integer = 0
    Private m_nUserTargetCount As Integer = 0
    Private m_nUserExecutedCount As Integer = 0
    Private m_nUserAuthDataTargetCount As Integer = 0
    Private m_nUserAuthDataExecutedCount As Integer = 0
    Private m_nTrackTargetCount As Integer = 0
    Private m_nTrackExecutedCount As Integer = 0
    ''' <summary>
    ''' Defaults to E_Public and is changed only through the write-only BoxDeleteOption property.
    ''' </summary>
    Private myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public

    ''' <summary>
    ''' Public so reflection in WriteDeviceInfo can find it by name and bind it to the
    ''' NowExcutingStatus event.
    ''' </summary>
    Public Sub OnNextDevice(ByVal sStatus As String)
        RaiseEvent NextDevice(sStatus)
    End Sub

    ''' <summary>
    ''' Receives the device's package reports. Result reports update m_PackageWriteResult and the
    ''' executed counts; the last one sets m_ReceivedRptCallback. Status reports turn the current
    ''' item ID into a progress message and reset the watchdog. Reports from other IP addresses are
    ''' ignored, and any exception is swallowed so the report thread never fails.
    ''' </summary>
    Private Sub DevRptCallBack(ByVal sender As System.Object, ByVal e As DevReqCallbackArg)
        Dim isSuccessFul As Boolean = True
        Dim setPackageResult As New CDevRptSetPackageDataResult()
        Dim setPackageStatus As New CDevRptSetPackageDataStatus()

        '   request processing state
        Dim loadok As Boolean = False
        Dim resultCount As Integer
        Try

            ' Only reports from the device being written are handled, compared against the
            ' inherited management info's host address.
            If (e.DeviceInfo.IPAddress.Equals(CSdkSequence.toIpAddress(m_DeviceManagementInfo.HostAddress))) Then
                If (e.OpenAPIMsgName.Equals("DevRptSetPackageDataResult")) Then

                    setPackageResult = CMessageUtility.SetDevRptSetPackageDataResult(e.OpenAPIMessage.OuterXml, m_MessageNamespace)
                    ' FILEID_LAST marks the final report. It ends the wait loop, and a failing
                    ' final report forces the overall result to False.
                    If setPackageResult.FileID = FILEID_LAST Then
                        If setPackageResult.ResultInfo.Result = CResultInfo.ResultEnum.Success Then
                            ' A successful final report leaves the result as it was, so a failure
                            ' reported for any earlier item still wins.
                            Me.m_PackageWriteResult = Me.m_PackageWriteResult And isSuccessFul
                        Else
                            Me.m_PackageWriteResult = False
                        End If
                        m_ReceivedRptCallback = True
                    Else
                        ' Intermediate results are logged as "I" or "E" and AND-ed into the
                        ' overall result.
                        Dim severityLevel As String
                        If setPackageResult.ResultInfo.Result = CResultInfo.ResultEnum.Success Then
                            severityLevel = "I"
                            loadok = True
                        Else
                            severityLevel = "E"
                            loadok = False
                        End If
                        Me.m_PackageWriteResult = Me.m_PackageWriteResult And loadok

                        ' Each branch logs the result, raises a status message naming the item
                        ' kind, and logs each entry of the error list through rptlog. The ID is
                        ' format argument 0 and the error code is appended as argument 1 in
                        ' parentheses.
                        Select Case setPackageResult.RequestItem
                            Case CDevRptSetPackageDataResult.RequestItemEnum.Abbr
                                Me.log("SetPackageDataResult", loadok, CSdkSequence.GetMessageResource("Abbr"))
                                RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetPackageDataResult"), CSdkSequence.GetMessageResource("Abbr")))
                                If setPackageResult.ResultInfo.SetErrorList Is Nothing Then
                                    resultCount = 0
                                Else
                                    resultCount = setPackageResult.ResultInfo.SetErrorList.Length
                                    For Each setError As CSetErrorInfo In setPackageResult.ResultInfo.SetErrorList
                                        rptlog(String.Format(CSdkSequence.GetMessageResource("RegistAbbr") & "({1})", setError.ID, setError.SetErrorCode), False)
                                    Next
                                End If
                                ' The executed count is the target count minus the number of
                                ' failed entries. For example, 10 targeted and 2 errors gives 8.
                                Me.m_nAbbrExecutedCount = Me.m_nAbbrTargetCount - resultCount
                            Case CDevRptSetPackageDataResult.RequestItemEnum.AbbrSmime
                                Me.log("SetPackageDataResult", loadok, CSdkSequence.GetMessageResource("AbbrSmime"))
                                RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetPackageDataResult"), CSdkSequence.GetMessageResource("AbbrSmime")))
                                If setPackageResult.ResultInfo.SetErrorList Is Nothing Then
                                    resultCount = 0
                                Else
                                    resultCount = setPackageResult.ResultInfo.SetErrorList.Length
                                    For Each setError As CSetErrorInfo In setPackageResult.ResultInfo.SetErrorList
                                        rptlog(String.Format(CSdkSequence.GetMessageResource("WriteAbbrSmime") & "({1})", setError.ID, setError.SetErrorCode), False)
                                    Next
                                End If

                                'JSA_PGEAddressV1_0065 START
                            Case CDevRptSetPackageDataResult.RequestItemEnum.BiometricAuthData
                                ' Biometric and card auth-data results share the UserAuthData
                                ' label and do not change any counter.
                                Me.log("SetPackageDataResult", loadok, CSdkSequence.GetMessageResource("UserAuthData"))
                                RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetPackageDataResult"), CSdkSequence.GetMessageResource("UserAuthData")))
                                If setPackageResult.ResultInfo.SetErrorList Is Nothing Then
                                    resultCount = 0
                                Else
                                    resultCount = setPackageResult.ResultInfo.SetErrorList.Length
                                    For Each setError As CSetErrorInfo In setPackageResult.ResultInfo.SetErrorList
                                        rptlog(String.Format(CSdkSequence.GetMessageResource("SetUserAuthData") & "({1})", setError.ID, setError.SetErrorCode), False)
                                    Next
                                End If

                            Case CDevRptSetPackageDataResult.RequestItemEnum.CardAuthData
                                Me.log("SetPackageDataResult", loadok, CSdkSequence.GetMessageResource("UserAuthData"))
                                RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetPackageDataResult"), CSdkSequence.GetMessageResource("UserAuthData")))
                                If setPackageResult.ResultInfo.SetErrorList Is Nothing Then
                                    resultCount = 0
                                Else
                                    resultCount = setPackageResult.ResultInfo.SetErrorList.Length
                                    For Each setError As CSetErrorInfo In setPackageResult.ResultInfo.SetErrorList
                                        rptlog(String.Format(CSdkSequence.GetMessageResource("SetUserAuthData") & "({1})", setError.ID, setError.SetErrorCode), False)
                                    Next
                                End If
                            'JSA_PGEAddressV1_0065 END

                            Case CDevRptSetPackageDataResult.RequestItemEnum.GroupAbbr
                                Me.log("SetPackageDataResult", loadok, CSdkSequence.GetMessageResource("GroupAbbr"))
                                RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetPackageDataResult"), CSdkSequence.GetMessageResource("GroupAbbr")))
                                If setPackageResult.ResultInfo.SetErrorList Is Nothing Then
                                    resultCount = 0
                                Else
                                    resultCount = setPackageResult.ResultInfo.SetErrorList.Length
                                    For Each setError As CSetErrorInfo In setPackageResult.ResultInfo.SetErrorList
                                        rptlog(String.Format(CSdkSequence.GetMessageResource("RegistGroupAbbr") & "({1})", setError.ID, setError.SetErrorCode), False)
                                    Next
                                End If
                                Me.m_nGroupAbbrExecutedCount = Me.m_nGroupAbbrTargetCount - resultCount
                            Case CDevRptSetPackageDataResult.RequestItemEnum.ProgramKey
                                Me.log("SetPackageDataResult", loadok, CSdkSequence.GetMessageResource("ProgramKey"))
                                RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetPackageDataResult"), CSdkSequence.GetMessageResource("ProgramKey")))
                                If setPackageResult.ResultInfo.SetErrorList Is Nothing Then
                                    resultCount = 0
                                Else
                                    resultCount = setPackageResult.ResultInfo.SetErrorList.Length
                                    For Each setError As CSetErrorInfo In setPackageResult.ResultInfo.SetErrorList
                                        rptlog(String.Format(CSdkSequence.GetMessageResource("RegistProgramKey") & "({1})", setError.ID, setError.SetErrorCode), False)
                                    Next
                                End If
                                Me.m_nProgramKeyExecutedCount = Me.m_nProgramKeyTargetCount - resultCount
                            Case CDevRptSetPackageDataResult.RequestItemEnum.ProgramSmime
                                Me.log("SetPackageDataResult", loadok, CSdkSequence.GetMessageResource("ProgramKeySmime"))
                                RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetPackageDataResult"), CSdkSequence.GetMessageResource("ProgramKeySmime")))
                                If setPackageResult.ResultInfo.SetErrorList Is Nothing Then
                                    resultCount = 0
                                Else
                                    resultCount = setPackageResult.ResultInfo.SetErrorList.Length
                                    For Each setError As CSetErrorInfo In setPackageResult.ResultInfo.SetErrorList
                                        rptlog(String.Format(CSdkSequence.GetMessageResource("WriteProgramKeySmime") & "({1})", setError.ID, setError.SetErrorCode), False)
                                    Next
                                End If
                            Case CDevRptSetPackageDataResult.RequestItemEnum.Track
                                Me.log("SetPackageDataResult", loadok, CSdkSequence.GetMessageResource("TrackSetting"))
                                RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetPackageDataResult"), CSdkSequence.GetMessageResource("TrackSetting")))
                                If setPackageResult.ResultInfo.SetErrorList Is Nothing Then
                                    resultCount = 0
                                Else
                                    resultCount = setPackageResult.ResultInfo.SetErrorList.Length
                                    For Each setError As CSetErrorInfo In setPackageResult.ResultInfo.SetErrorList
                                        rptlog(String.Format(CSdkSequence.GetMessageResource("RegistTrackSetting") & "({1})", setError.ID, setError.SetErrorCode), False)
                                    Next
                                End If
                                Me.m_nTrackExecutedCount = Me.m_nTrackTargetCount - resultCount
                            Case CDevRptSetPackageDataResult.RequestItemEnum.UserAuth
                                Me.log("SetPackageDataResult", loadok, CSdkSequence.GetMessageResource("UserSetting"))
                                RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetPackageDataResult"), CSdkSequence.GetMessageResource("UserSetting")))
                                If setPackageResult.ResultInfo.SetErrorList Is Nothing Then
                                    resultCount = 0
                                Else
                                    resultCount = setPackageResult.ResultInfo.SetErrorList.Length
                                    For Each setError As CSetErrorInfo In setPackageResult.ResultInfo.SetErrorList
                                        rptlog(String.Format(CSdkSequence.GetMessageResource("RegistUserAuthSetting") & "({1})", setError.ID, setError.SetErrorCode), False)
                                    Next
                                End If
                                Me.m_nUserExecutedCount = Me.m_nUserTargetCount - resultCount
                            Case CDevRptSetPackageDataResult.RequestItemEnum.Photo
                                Me.log("SetPackageDataResult", loadok, CSdkSequence.GetMessageResource("Photo"))
                                RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetPackageDataResult"), CSdkSequence.GetMessageResource("Photo")))
                                If setPackageResult.ResultInfo.SetErrorList Is Nothing Then
                                    resultCount = 0
                                Else
                                    resultCount = setPackageResult.ResultInfo.SetErrorList.Length
                                    For Each setError As CSetErrorInfo In setPackageResult.ResultInfo.SetErrorList
                                        rptlog(String.Format(CSdkSequence.GetMessageResource("RegistAbbr") & "({1})", setError.ID, setError.SetErrorCode), False)
                                    Next
                                End If
                                ' Photo and user-box results subtract their error counts from the
                                ' abbreviation target count rather than setting an executed count.
                                Me.m_nAbbrTargetCount = Me.m_nAbbrTargetCount - resultCount
                            Case CDevRptSetPackageDataResult.RequestItemEnum.UserBox
                                Me.log("SetPackageDataResult", loadok, CSdkSequence.GetMessageResource("UserBox"))
                                RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetPackageDataResult"), CSdkSequence.GetMessageResource("UserBox")))
                                If setPackageResult.ResultInfo.SetErrorList Is Nothing Then
                                    resultCount = 0
                                Else
                                    resultCount = setPackageResult.ResultInfo.SetErrorList.Length
                                    For Each setError As CSetErrorInfo In setPackageResult.ResultInfo.SetErrorList
                                        rptlog(String.Format(CSdkSequence.GetMessageResource("CreatePrivateBox") & "({1})", setError.ID, setError.SetErrorCode), False)
                                    Next
                                End If
                                Me.m_nAbbrTargetCount = Me.m_nAbbrTargetCount - resultCount
                        End Select
                    End If
                ElseIf (e.OpenAPIMsgName.Equals("DevRptSetPackageDataStatus")) Then

                    ' Status reports have their own guard, so a malformed report still reaches the
                    ' watchdog reset below.
                    Try
                        setPackageStatus = CMessageUtility.SetDevRptSetPackageDataStatus(e.OpenAPIMessage.OuterXml, m_MessageNamespace)
                        ' m_HashTableFileID maps each queued file ID to a table whose single key
                        ' names the request kind. The value under that key maps item IDs to
                        ' display names, used to fill the status message.
                        If (Not setPackageStatus Is Nothing) AndAlso m_HashTableFileID.ContainsKey(setPackageStatus.FileID) Then
                            Dim htContent As Hashtable = CType(m_HashTableFileID(setPackageStatus.FileID), Hashtable)
                            Dim htCurrent As Hashtable
                            ' The first matching request-kind key wins, so the order of these
                            ' checks decides the message if one table holds more than one key.
                            If htContent.ContainsKey("DeleteTrackMsg") Then
                                htCurrent = htContent("DeleteTrackMsg")
                                RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("DeleteTrackStatusMsg"), htCurrent(setPackageStatus.CurrentID).ToString))
                            ElseIf htContent.ContainsKey("SetTrackSettingAppendMsg") Then
                                htCurrent = htContent("SetTrackSettingAppendMsg")
                                RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetTrackStatusMsg"), htCurrent(setPackageStatus.CurrentID).ToString))
                            ElseIf htContent.ContainsKey("DeleteUserAuthSettingMsg") Then
                                htCurrent = htContent("DeleteUserAuthSettingMsg")
                                RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("DeleteUserStatusMsg"), htCurrent(setPackageStatus.CurrentID).ToString))
                            ElseIf htContent.ContainsKey("RegistUserAuthSettingMsg") Then
                                htCurrent = htContent("RegistUserAuthSettingMsg")
                                RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetUserStatusMsg"), htCurrent(setPackageStatus.CurrentID).ToString))
                            ElseIf htContent.ContainsKey("CreateUserBoxMsg") Then
                                htCurrent = htContent("CreateUserBoxMsg")
                                RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("CreateUserBoxStatusMsg"), htCurrent(setPackageStatus.CurrentID).ToString))
                                'JSA_PGEAddressV1_0065 START
                            ElseIf htContent.ContainsKey("SetUserAuthDataMsg") Then
                                htCurrent = htContent("SetUserAuthDataMsg")
                                RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetUserAuthDataStatusMsg"), htCurrent(setPackageStatus.CurrentID).ToString))
                                'JSA_PGEAddressV1_0065 END
                            ElseIf htContent.ContainsKey("DeleteUserAuthDataMsg") Then
                                htCurrent = htContent("DeleteUserAuthDataMsg")
                                RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("DeleteUserAuthDataStatusMsg"), htCurrent(setPackageStatus.CurrentID).ToString))
                            ElseIf htContent.ContainsKey("SetSMimeMsg") Then
                                htCurrent = htContent("SetSMimeMsg")
                                RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetSMimeStatusMsg"), htCurrent(setPackageStatus.CurrentID).ToString))
                            ElseIf htContent.ContainsKey("DeleteSMimeMsg") Then
                                htCurrent = htContent("DeleteSMimeMsg")
                                RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("DeleteSMimeStatusMsg"), htCurrent(setPackageStatus.CurrentID).ToString))
                            ElseIf htContent.ContainsKey("SetPhotoDataMsg") Then
                                htCurrent = htContent("SetPhotoDataMsg")
                                RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetPhotoDataStatusMsg"), htCurrent(setPackageStatus.CurrentID).ToString))
                            ElseIf htContent.ContainsKey("SetAbbrMsg") Then
                                htCurrent = htContent("SetAbbrMsg")
                                RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetAbbrStatusMsg"), htCurrent(setPackageStatus.CurrentID).ToString))
                            ElseIf htContent.ContainsKey("DeleteAbbrMsg") Then
                                htCurrent = htContent("DeleteAbbrMsg")
                                RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("DeleteAbbrStatusMsg"), htCurrent(setPackageStatus.CurrentID).ToString))
                            ElseIf htContent.ContainsKey("SetGroupAbbrMsg") Then
                                htCurrent = htContent("SetGroupAbbrMsg")
                                RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetGroupAbbrStatusMsg"), htCurrent(setPackageStatus.CurrentID).ToString))
                            ElseIf htContent.ContainsKey("DeleteGroupAbbrMsg") Then
                                htCurrent = htContent("DeleteGroupAbbrMsg")
                                RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("DeleteGroupAbbrStatusMsg"), htCurrent(setPackageStatus.CurrentID).ToString))
                            ElseIf htContent.ContainsKey("DeleteProgramKeyMsg") Then
                                htCurrent = htContent("DeleteProgramKeyMsg")
                                RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("DeleteProgramKeyStatusMsg"), htCurrent(setPackageStatus.CurrentID).ToString))
                            ElseIf htContent.ContainsKey("SetProgramKeyMsg") Then
                                htCurrent = htContent("SetProgramKeyMsg")
                                RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetProgramKeyStatusMsg"), htCurrent(setPackageStatus.CurrentID).ToString))
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                    ' Any status report, even one that could not be parsed, restarts the watchdog
                    ' at 50 ticks. A device that keeps reporting progress therefore never times
                    ' out before the loop limit.
                    m_CountDownValue = Convert.ToInt32(50.0)
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Queues the address deletions and registrations as one package, starts it, and waits for the
    ''' device's final report. It returns the AND of all reported results, or False on timeout, on
    ''' any queueing failure or on an exception. Callbacks are always unregistered and the manager
    ''' released in Finally.
    ''' </summary>
    Protected Function WriteAddressDataByPackage(ByVal oRegistAbbrList As Device.Address.CAbbrCollection, ByVal oRegistProgramList As Device.Address.CProgramKeyCollection) As Boolean
        'DevReqManager Var
        Dim devBasic As DataModels.DeviceNetDescription = Nothing
        Try
            ' A fresh file-ID table per package, so status reports cannot pick up names from a
            ' previous package.
            m_HashTableFileID = New Hashtable()
            Dim addProgramSmimeList As Device.Address.Parameter.CSMimeSettingList = Nothing
            Dim deleteProgramSmimeList As Device.Address.Parameter.CSMimeSettingList = Nothing
            Dim addAbbrSmimeList As Device.Address.Parameter.CSMimeSettingList = Nothing
            Dim deleteAbbrSmimeList As Device.Address.Parameter.CSMimeSettingList = Nothing
            ' S/MIME adds and deletes are split per item kind here, because the package queues
            ' abbreviation and program-key S/MIME separately.
            getSetAbbrSmimeListForPackage(oRegistAbbrList, addAbbrSmimeList, deleteAbbrSmimeList)
            getSetProgramSmimeListForPackage(oRegistProgramList, addProgramSmimeList, deleteProgramSmimeList)
            'CSDK-498
#If True Then 'BUYBACK-3656	2014/06/18
            ' 4.0 or later version, to set the OAP version from MFP
            updateForVersion()
#End If
            ' File IDs restart at zero for this package.
            m_FileID = 0

            'Create the callback target description.
            devBasic = New DataModels.DeviceNetDescription()
            ' The callback filter uses the same host address that DevRptCallBack compares against,
            ' so reports are matched to this device.
            devBasic.IPAddress = CSdkSequence.toIpAddress(m_DeviceManagementInfo.HostAddress)
            'Reset the callback received flag.
            m_ReceivedRptCallback = False

            'Create control class(sigleton)
            m_DevReqManager = DevReqManagerFactory.CreateInstance()
            ' The report timeout is set before the callbacks are registered.
            m_DevReqManager.SetCallBackTimeout(CALLBACK_TIMEOUT * 1000)

            'Select the callback port by SSL setting.
            If (m_Req.UseSSL) Then
                ' The callback port follows the request channel's SSL setting, so reports arrive
                ' on the SSL port when requests use SSL.
                m_DevReqManager.IsSSL = True
                m_CurrentCallbackPort = m_CallBackPortSsl
            Else
                m_DevReqManager.IsSSL = False
                m_CurrentCallbackPort = m_CallBackPort
            End If

CheckCertificate:

            '証明書の情報を設定する
            Dim certificatePath As String
            ' The certificate file is located under the user's local application data folder, in
            ' DRADEVIO\PSDA\Systemdata\Data.
            certificatePath = Path.DirectorySeparatorChar & "DRADEVIO" & Path.DirectorySeparatorChar & "PSDA"
            Dim appDataPath As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
            appDataPath &= certificatePath
            m_DevReqManager.CertificateFile = String.Format("{0}\Systemdata\Data\syoumei.p12", appDataPath)

            'CSDK-504 Call back setting


            'Callback by DevRptSetPackageDataStatus
            m_DevReqManager.AddDevReqCallback("DevRptSetPackageDataStatus", New DevRptHandler(AddressOf DevRptCallBack), devBasic, m_CurrentCallbackPort)

            'Callback by DevRptSetPackageDataResult
            m_DevReqManager.AddDevReqCallback("DevRptSetPackageDataResult", New DevRptHandler(AddressOf DevRptCallBack), devBasic, m_CurrentCallbackPort)


            ' Queueing order matches the per-item path: S/MIME deletions, program keys, groups and
            ' abbreviations are removed before any registration.
            If (Not DeleteProgramKeySmimeByPackage(deleteProgramSmimeList)) Then
                Me.LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
                Return False
            End If

            If (Not DeleteAbbrSmimeByPackage(deleteAbbrSmimeList)) Then
                Me.LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
                Return False
            End If
            ' Executed counts are passed to the package helpers together with a starting value of
            ' zero.
            If Not DeleteProgramKeyByPackage(Me.m_nProgramKeyExecutedCount, 0) Then
                Me.LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
                Return False
            End If

            If Not DeleteGroupAbbrByPackage(Me.m_nGroupAbbrExecutedCount, 0) Then
                Me.LastError = ESDKLIBERROR.DELETE_GROUP_ABBR
                Return False
            End If

            If Not DeleteAbbrByPackage(Me.m_nAbbrExecutedCount, 0) Then
                Me.LastError = ESDKLIBERROR.DELETE_ABBR
                Return False
            End If

            ' Registrations are queued in the order abbreviations, photos, groups, program keys,
            ' then S/MIME additions, so each entry exists before data that depends on it.
            If Not WriteAbbrByPackage(Me.m_nAbbrExecutedCount, oRegistAbbrList, 0) Then
                Me.LastError = ESDKLIBERROR.REGIST_ABBR
                Return False
            End If


            If Not WriteAbbrPhotoDataByPackage() Then
                Me.LastError = ESDKLIBERROR.REGIST_ABBR
                Return False
            End If

            If Not WriteGroupAbbrByPackage() Then
                Me.LastError = ESDKLIBERROR.REGIST_GROUPABBR
                Return False
            End If

            If Not WriteProgramKeyByPackage(oRegistProgramList) Then
                Me.LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                Return False
            End If

            If (Not WriteAbbrSmimeByPackage(addAbbrSmimeList)) Then
                Me.LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                Return False
            End If

            If (Not WriteProgramKeySmimeByPackage(addProgramSmimeList)) Then
                Me.LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                Return False
            End If

            ' Must be True before the start, because DevRptCallBack only AND-s into it or sets it
            ' False.
            m_PackageWriteResult = True
            ' Only after this call does the device process the queued items. From here on, results
            ' arrive only through DevRptCallBack.
            WriteStartByPackage()

            ' The loop limit is 7200 ticks of 3 seconds, about six hours, while the watchdog ends
            ' it sooner when no status reports come. With no reports at all, the watchdog reaches
            ' zero on tick 50, after 49 sleeps, about 147 seconds, and the result is False.
            Dim loopCount As Integer = 7200
            m_CountDownValue = Convert.ToInt32(50.0)
            ' The received flag is checked before each progress event, so a final report that
            ' arrives during a sleep ends the loop on the next tick.
            For tick As Integer = 1 To loopCount
                If m_ReceivedRptCallback Then
                    Exit For
                End If
                RaiseProgressEvent(Me.m_ProgressValue)
                ' This decrement races with DevRptCallBack's reset to 50 on the report thread; the
                ' reset simply extends the wait.
                Me.m_CountDownValue = Me.m_CountDownValue - 1
                If Me.m_CountDownValue <= 0 Then
                    Me.m_PackageWriteResult = False
                    Exit For
                End If
                System.Threading.Thread.Sleep(3000)
            Next
            ' Returns whatever the reports left in m_PackageWriteResult. The final report or the
            ' watchdog decides it.
            Return m_PackageWriteResult
        Catch ex As Exception
            ' An exception while queueing or waiting counts as failure and leaves LastError
            ' unchanged.
            Return False
        Finally
            Try
                ' Both report callbacks are removed with the same device description and port used
                ' to add them. Errors are ignored so cleanup always reaches the release of the
                ' manager.
                If (Not m_DevReqManager Is Nothing) Then
                    Try
                        m_DevReqManager.DelDevReqCallback("DevRptSetPackageDataStatus", devBasic, m_CurrentCallbackPort)
                        m_DevReqManager.DelDevReqCallback("DevRptSetPackageDataResult", devBasic, m_CurrentCallbackPort)
                    Catch ex As Exception
                    End Try

                End If
            Catch ex As Exception
            End Try
            m_DevReqManager = Nothing
        End Try
    End Function
#End Region

#Region "Device Auth Data Write by Package"
    ''' <summary>
    ''' for multi-tenancy support(CSDK-504), update cf. MFP
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub updateForVersion()


        ' Adapts the edited address data to the device's OAP version before a package write. It
        ' also clears the 600x600 capability on Ifax destinations unless the device's Ifax maximum
        ' resolution is "UltraSuperFine", and collects fax abbreviation and group numbers that the
        ' program-key conversion needs.
        Dim bool_UserBoxList As Boolean = True
        Dim isAbsoluteResolutionByServer As Boolean = False
        ' Only the exact text "UltraSuperFine" keeps the 600x600 capability; any other value,
        ' including Nothing, clears it on every Ifax abbreviation and program key.
        If "UltraSuperFine".Equals(Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Ifax.MaxResolutionSetting) Then
            isAbsoluteResolutionByServer = True
        End If

        Dim faxAbbrNoList As New StringCollection
        Dim faxGroupAbbrNoList As New StringCollection
        ' Abbreviations are converted first, because the fax number lists built here and the group
        ' conversion below depend on the converted abbreviations.
        For Each abbr As Device.Address.CAbbr In m_targetDevice.DeviceData.Address.AbbrCollection
            DRADEVIO.bt.psa.v4.Utility.CVersionConvertUtility.UpdateAbbr(abbr, Me.m_OapVersion)
            If CVersionConvertUtility.IsFaxAddress(abbr) Then
                ' Numbers are normalised through Convert.ToInt32, so "007" is recorded as "7". The
                ' program-key conversion then matches by value rather than by padded text.
                faxAbbrNoList.Add(Convert.ToInt32(abbr.AbbrNo).ToString())
            End If

            If isAbsoluteResolutionByServer = False Then
                If "Ifax".Equals(abbr.SendConfiguration.AddressInfo.SendMode) Then
                    abbr.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600 = "false"
                End If
            End If
        Next

        ' Groups are converted against the already updated abbreviation collection, then fax
        ' groups are listed for the program-key step.
        DRADEVIO.bt.psa.v4.Utility.CVersionConvertUtility.UpdateGroup(m_targetDevice.DeviceData.Address.GroupAbbrCollection, m_targetDevice.DeviceData.Address.AbbrCollection, Me.m_OapVersion)
        For Each group As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CGroupAbbr In m_targetDevice.DeviceData.Address.GroupAbbrCollection
            If group.SendGroup = "Fax" Then
                faxGroupAbbrNoList.Add(Convert.ToInt32(group.GroupAbbrNo).ToString())
            End If
        Next

        ' Each program key is converted with the fax abbreviation and group lists and the user-box
        ' flag, which is always True here.
        For Each pgmKey As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CProgramKey In m_targetDevice.DeviceData.Address.ProgramKeyCollection
            DRADEVIO.bt.psa.v4.Utility.CVersionConvertUtility.UpdateProgramKey(pgmKey, faxAbbrNoList, faxGroupAbbrNoList, Me.m_OapVersion, bool_UserBoxList)
            If isAbsoluteResolutionByServer = False Then
                If "Ifax".Equals(pgmKey.SendConfiguration.AddressInfo.SendMode) Then
                    pgmKey.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600 = "false"
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Package form of the authentication write, reached from WriteAuthData when a list exceeds the
    ''' per-item limit. Deletions, registrations, auth data and private boxes are queued and started
    ''' together. Track and user counters and the operation level are only written after the device
    ''' reports completion. It returns False on a conflict, a failed queueing step or timeout.
    ''' </summary>
    Protected Function WriteAuthDataByPackage(ByVal bolIsBioMetric As Boolean, ByVal bolIsIcCard As Boolean) As Boolean
        ' The same conflict rules as WriteAuthData are applied again, because this method can also
        ' be called on its own.
        If Not m_targetDevice.DeviceDataB02.Authentication.AuthSetting.Equals(m_targetDevice.DeviceDataB01.Authentication.AuthSetting) Then
            Me.LastError = ESDKLIBERROR.CONFLICT_AUTHDATA
            Return False
        End If

        'JSA_COMV1_0071
        If ((m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode <> DataObjectV521.Device.UserAuth.CAuthSetting.EAuthModeSimple.None) OrElse _
            (m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleTrackMode <> DataObjectV521.Device.UserAuth.CAuthSetting.ETrackModeSimple.None)) Then
            ' With a simple auth or track mode active, a mode change in the edit is rejected with
            ' CONFLICT_AUTHMODE_CHANGE.
            If Not m_targetDevice.DeviceData.Authentication.AuthSetting.IsSameAuthModeForDetailWrite(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) Then
                Me.LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                Return False
            End If
        End If

        Dim isUserListDisplayChangeable As Boolean = True
        If m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
            ' if the setting is 'Server', the authentication system will be server, not the local.
            ' So update the user display check box to false.
            isUserListDisplayChangeable = False
        End If

        Dim BiometricList_Au102_Regist As CUserInfoCollection = Nothing
        Dim BiometricList_Au102_Delete As CUserInfoCollection = Nothing

        Dim registUserListOmitPublic As CUserInfoCollection
        Dim registPublicUserSetting As CUserInfo


        Dim registTrackList As CTrackInfoCollection


        Dim appendUserList As CUserInfoCollection


        Dim IcCardList_CCCD6Regist As CUserInfoCollection = Nothing
        Dim IcCardList_CCCD6Delete As CUserInfoCollection = Nothing

        Dim deleteList As CUserInfoCollection
        Dim deleteTrackList As CTrackInfoCollection

        Dim registBoxList As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Box.CUserBoxList
        Dim devBasic As DataModels.DeviceNetDescription = Nothing
        Dim timeCycle As Integer
        Dim trackExecutedCount As Integer
        Dim userExecutedCount As Integer

        Try

            ' File IDs and the file-ID table are reset per package, the same as in the address
            ' package path.
            m_FileID = 0
            m_HashTableFileID = New Hashtable()
            'DevReqManager Var
            devBasic = New DataModels.DeviceNetDescription()
            ' Callback setup mirrors WriteAddressDataByPackage: device IP filter, reset received
            ' flag, timeout, SSL-dependent port, certificate file, and one handler for both report
            ' kinds.
            devBasic.IPAddress = CSdkSequence.toIpAddress(m_DeviceManagementInfo.HostAddress)
            'Reset the callback received flag.
            m_ReceivedRptCallback = False

            'Create control class(sigleton)
            m_DevReqManager = DevReqManagerFactory.CreateInstance()
            m_DevReqManager.SetCallBackTimeout(CALLBACK_TIMEOUT * 1000)

            'Select the callback port by SSL setting.
            If (m_Req.UseSSL) Then
                m_DevReqManager.IsSSL = True
                m_CurrentCallbackPort = m_CallBackPortSsl
            Else
                m_DevReqManager.IsSSL = False
                m_CurrentCallbackPort = m_CallBackPort
            End If

            '証明書の情報を設定する
            Dim certificatePath As String
            certificatePath = Path.DirectorySeparatorChar & "DRADEVIO" & Path.DirectorySeparatorChar & "PSDA"
            Dim appDataPath As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
            appDataPath &= certificatePath
            m_DevReqManager.CertificateFile = String.Format("{0}\Systemdata\Data\syoumei.p12", appDataPath)


            'CSDK-504 Call back setting


            'Callback by DevRptSetPackageDataStatus
            m_DevReqManager.AddDevReqCallback("DevRptSetPackageDataStatus", New DevRptHandler(AddressOf DevRptCallBack), devBasic, m_CurrentCallbackPort)

            'Callback by DevRptSetPackageDataResult
            m_DevReqManager.AddDevReqCallback("DevRptSetPackageDataResult", New DevRptHandler(AddressOf DevRptCallBack), devBasic, m_CurrentCallbackPort)

            ' Package variants of the list builders are used here; the comment marks this list as
            ' including the public user.
            registUserListOmitPublic = CAuthDataUtility.CreateRegistUserListForPackage(m_targetDevice) ' this include PublicUser
            registPublicUserSetting = CAuthDataUtility.CreateRegistPublicUserSetting(m_targetDevice)
            registTrackList = CAuthDataUtility.CreateRegistTrackListForPackage(m_targetDevice)
            appendUserList = CAuthDataUtility.CreateAppendUserList(m_targetDevice)

            If bolIsBioMetric Then
                BiometricList_Au102_Regist = CAuthDataUtility.CreateBiometricRegiserUserList_Au102(Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection, registUserListOmitPublic)
                BiometricList_Au102_Delete = CAuthDataUtility.CreateBiometricDeleteUserList_Au102(Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection, registUserListOmitPublic)
            End If
            If bolIsIcCard Then
                IcCardList_CCCD6Regist = CAuthDataUtility.CreateIcCardRegiserUserList(Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection, registUserListOmitPublic)
                IcCardList_CCCD6Delete = CAuthDataUtility.CreateIcCardDeleteUserList(Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection, registUserListOmitPublic)
            End If


            ' Biometric and IC lists are derived from the first list, then it is replaced by the
            ' package list that omits IC card users, which is the one registered below.
            registUserListOmitPublic.Clear()
            registUserListOmitPublic = CAuthDataUtility.CreateRegistUserListOmitIcCardForPackage(m_targetDevice)
            deleteList = CAuthDataUtility.CreateDeleteUserList(m_targetDevice)
            deleteTrackList = CAuthDataUtility.CreateDeleteTrackList(m_targetDevice)

            ' The permanent auth setting and public user are sent directly, before the package is
            ' queued, so the device already has the new auth mode when the queued users are
            ' applied.
            If m_targetDevice.DeviceData.Authentication.AuthSetting.EditFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered Then
                If Not WriteDevicePermanentSetting_Authentication() Then
                    Me.LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If
            End If
            '------------------------------------------------------------------
            ' Set the authentication setting and the public user setting.
            ' -----------------------------------------------------------------
            m_targetDevice.DeviceDataB02.Authentication.AuthSetting = m_targetDevice.DeviceData.Authentication.AuthSetting.Copy()
            If isPublicOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                If Not WritePublicUser() Then
                    Me.LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If
            End If
            '----------------------------------------------------------------
            ' Delete unnecessary track data.
            '----------------------------------------------------------------
            ' CSDK-498
            If Not DeleteTrackByPackage(deleteTrackList, trackExecutedCount, 0) Then
                ' Queueing order follows the per-item path: tracks deleted, tracks written if
                ' track management is on, users deleted, then users registered.
                Me.LastError = ESDKLIBERROR.DELETE_TRACK
                Return False
            End If
            If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then

                '----------------------------------------------------------------
                ' Update the track information.
                '----------------------------------------------------------------
                ' CSDK-498
                If Not WriteTrackByPackage(registTrackList, trackExecutedCount, 0) Then
                    ' Unlike the per-item path, one call queues both track updates and appends.
                    Me.LastError = ESDKLIBERROR.SET_TRACK
                    Return False
                End If

            End If
            '----------------------------------------------------------------
            ' Delete unnecessary user auth data.
            '----------------------------------------------------------------
            ' CSDK-498

            If Not DeleteUserByPackage(deleteList, userExecutedCount, 0) Then
                ' The counts filled in by the track and user package helpers are passed by
                ' variable alongside a starting value of zero.
                Me.LastError = ESDKLIBERROR.DELETE_USER
                Return False
            End If

            If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then

                If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    ' 複数のテナントに対応(JSA_CSDV1_0019)
                    updateLinkTrackID(registUserListOmitPublic, m_targetDevice.DeviceData.Authentication.TrackCollection)
                End If

                '----------------------------------------------------------------
                ' Regist the new user auth data.
                '----------------------------------------------------------------
                If Not WriteUserByPackage(registUserListOmitPublic, userExecutedCount, 0) Then
                    ' If queueing the users fails, nothing has been started yet, so the device has
                    ' applied none of the queued items.
                    Me.LastError = ESDKLIBERROR.SET_USERAUTH

                    Return False
                End If


                If bolIsBioMetric Then
                    CAuthDataUtility.UpdateAuthNo(registUserListOmitPublic, BiometricList_Au102_Regist)
                End If

                If bolIsIcCard Then
                    CAuthDataUtility.UpdateAuthNo(registUserListOmitPublic, IcCardList_CCCD6Regist)
                End If

                '----------------------------------------------------------------
                ' Delete and write the biometric information.
                '----------------------------------------------------------------

                ' CSDK-504 Multi-tenanacy support
                If bolIsBioMetric Then

                    If Not DeleteUserAuthDataByPackage(BiometricList_Au102_Delete) Then
                        Me.LastError = ESDKLIBERROR.DELETE_USERAUTH_DATA
                        Return False
                    End If

                    If Not WriteUserAuthDataByPackage(BiometricList_Au102_Regist) Then
                        Me.LastError = ESDKLIBERROR.SET_USERAUTH_DATA

                        Return False
                    End If
                End If

                If bolIsIcCard Then


                    If Not DeleteUserAuthDataByPackage(IcCardList_CCCD6Delete) Then
                        Me.LastError = ESDKLIBERROR.DELETE_USERAUTH_DATA
                        Return False

                    End If

                    If Not WriteUserAuthDataByPackage(IcCardList_CCCD6Regist) Then
                        Me.LastError = ESDKLIBERROR.SET_USERAUTH_DATA

                        Return False
                    End If
                End If
            End If

            ' Private boxes for appended users are queued into the same package under the same
            ' conditions as in WriteAuthData.
            If m_CreateUserBoxAuto Then
                If Not m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                    Dim boxNoList As New ArrayList
                    registBoxList = CAuthDataUtility.CreateRegistBoxList(appendUserList, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, boxNoList)
                    If (Not CreateUserPrivateBoxByPackage(registBoxList, m_BoxNameToUserName)) Then
                        Me.LastError = ESDKLIBERROR.CREATE_BOX_PRIVATE
                        Return False
                    End If
                End If
            End If
            ' Same start and watchdog wait as the address package: at most 7200 ticks of 3
            ' seconds, ending early on the final report or after 50 ticks without a status report.
            m_PackageWriteResult = True
            WriteStartByPackage()

            timeCycle = 7200
            m_CountDownValue = Convert.ToInt32(50.0)
            Dim timeout As Boolean = False
            For tick As Integer = 1 To timeCycle
                If m_ReceivedRptCallback Then
                    Exit For
                End If
                RaiseProgressEvent(Me.m_ProgressValue)
                Me.m_CountDownValue = Me.m_CountDownValue - 1
                If Me.m_CountDownValue <= 0 Then
                    timeout = True

                    Exit For
                End If
                System.Threading.Thread.Sleep(3000)
            Next

            ' A timeout returns False without setting LastError, and skips the counter clears and
            ' the operation-level write.
            If timeout Then
                Return False
            End If

            ' Counters are cleared only after the package finished, so they act on tracks and
            ' users the device has registered by then.
            If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                If Not ClearTrackCounter(registTrackList) Then
                    Me.LastError = ESDKLIBERROR.SET_TRACK_COUNTER_CLEAR
                    Return False
                End If
            End If


            If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                If Not ClearUserCounter(registUserListOmitPublic) Then
                    Me.LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER_CLEAR

                    Return False
                End If
            End If

            ' Also recorded in IsModedOperation so a later WriteAddressData in the same run
            ' tolerates configuration differences.
            IsModedOperation = isModifiedOperationLevel()

            If IsModedOperation AndAlso Not WriteOperationLevelSetting() Then
                Me.LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If
        Finally
            ' Runs on every exit: clears local references, blanks the status line, unregisters
            ' both report callbacks and releases the manager.
            registUserListOmitPublic = Nothing
            registPublicUserSetting = Nothing
            registTrackList = Nothing
            registBoxList = Nothing
            BiometricList_Au102_Regist = Nothing
            BiometricList_Au102_Delete = Nothing
            IcCardList_CCCD6Regist = Nothing
            IcCardList_CCCD6Delete = Nothing
            deleteList = Nothing
            deleteTrackList = Nothing
            appendUserList = Nothing
            RaiseEvent NextDevice("")
            Try
                If (Not m_DevReqManager Is Nothing) Then
                    Try
                        m_DevReqManager.DelDevReqCallback("DevRptSetPackageDataStatus", devBasic, m_CurrentCallbackPort)
                        m_DevReqManager.DelDevReqCallback("DevRptSetPackageDataResult", devBasic, m_CurrentCallbackPort)
                    Catch ex As Exception
                    End Try
                End If
            Catch ex As Exception
            End Try
            m_DevReqManager = Nothing
        End Try

        ' The result is the AND of all package reports. A successful return still needs the
        ' counter and operation-level steps above to have succeeded.
        Return m_PackageWriteResult

    End Function
#End Region

#Region "Export/Import Writing"

    ''' <summary>
    ''' Stores the option in myBoxDeleteOption, which defaults to E_Public.
    ''' </summary>
    Public WriteOnly Property BoxDeleteOption() As EUserBoxDeleteOption
        Set(ByVal value As EUserBoxDeleteOption)
            Me.myBoxDeleteOption = value
        End Set
    End Property


#End Region


End Class


End Namespace
