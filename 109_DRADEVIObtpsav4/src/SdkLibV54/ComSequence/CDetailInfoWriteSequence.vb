' Writes edited device settings (admin data, user authentication with tracks, and address book
' entries) to one device and reads them back into a result device object. Execute copies the
' target, runs WriteDeviceInfo and, on success, merges read-back parts into m_ResultDevice and
' saves a cache file. WriteDeviceInfo connects, logs in, locks the device and writes each selected
' function; its Finally block unlocks and logs out on every path. Large writes switch to package
' mode: steps are queued, started, then tracked by DevRptCallBack while a polling loop waits on
' flags that the callback sets.
Imports DRADEVIO.bt.psa.v4.SdkLibV54.Gui
Imports DRADEVIO.bt.psa.v4.SdkLibV54.Gui.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV54.Logger
Imports DRADEVIO.bt.psa.v4.SdkLibV54.Exceptions
Imports DRADEVIO.bt.psa.v4.SdkLibV54.GuiInterface
Imports DRADEVIO.bt.psa.v4.SdkLibV54.ComUtility
Imports DRADEVIO.bt.psa.v2.Plugin
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine

Namespace SdkLibV54.ComSequence

    '****************************************************************************************
    ''' <summary>Sequence class for writing detailed device information
    ''' </summary>
    ''' <remarks>subclass of CSdkSequence</remarks>
    Public Class CDetailInfoWriteSequence
        Inherits CSdkSequence
        Implements IComExecutable

        '+++++++++++++++++++++++++++++++
        ' Event function callback 
        '+++++++++++++++++++++++++++++++
        Public Event OnProgress(ByVal percentage As Integer)

        'execute result
        Private m_ResultDevice As DataObjectV54.CDevice
        ''' <summary>
        ''' Key passed unchanged to CLocalFileConctol.SaveToCacheFile at the end of a successful
        ''' Execute; no other member of the class reads it.
        ''' </summary>
        Private m_CryptoKey As String

        'private member variable
        Private IsModedOperation As Boolean = False

        ''' <summary>
        ''' Created fresh by each package write (WriteAddressDataByPackage, WriteAuthDataByPackage)
        ''' to receive the device's package reports. Their Finally blocks remove the two report
        ''' callbacks and set it back to Nothing, so it is only non-Nothing while a package write is
        ''' running.
        ''' </summary>
        Private m_DevReqManager As OpenAPISDK.BaseLayer.DevRequest.DevReqManager

        'add 20141106 calback processing
        Private m_ReceivedRptCallback As Boolean = False

        ''' <summary>
        ''' Ten minutes expressed in seconds (10 * 60 = 600); the package writes pass the same ten
        ''' minutes to SetCallBackTimeout as 10 * 60 * 1000 milliseconds.
        ''' </summary>
        Private Const CALLBACK_TIMEOUT As Integer = 10 * 60

        ''' <summary>
        ''' execute result
        ''' </summary>
        ''' <value>write result when it ends</value>
        ''' <remarks>call after end executing</remarks>
        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                ' m_ExecuteResult is only assigned in Execute, so this reads False until Execute
                ' has run. It is True only when WriteDeviceInfo returned True.
                Return m_ExecuteResult
            End Get
        End Property
        Private m_ExecuteResult As Boolean

        ''' <summary>
        ''' Owner form for message boxes. progressSuspend and progressResume set its Enabled
        ''' property directly, so Parent must be assigned before a run that can reach the audit-log
        ''' prompts.
        ''' </summary>
        Private m_Parent As System.Windows.Forms.Form
        ''' <summary>
        ''' PauseProgress(False) is raised before a modal prompt and PauseProgress(True) after it,
        ''' so the host can stop and restart its progress display while the user answers.
        ''' </summary>
        Public Event PauseProgress As IComExecutable.PauseProgressEventHandler Implements IComExecutable.PauseProgress
        ''' <summary>
        ''' Raised once per Execute, from its Finally block, whether the write succeeded, failed or
        ''' threw, so hosts can treat it as the completion signal.
        ''' </summary>
        Private Event TaskEnd As IComExecutable.TakEndEventHandler Implements IComExecutable.TakEnd
        ''' <summary>
        ''' Receives fixed milestones from Execute and WriteDeviceInfo (10, 20, 40, 50, 90 and 100).
        ''' These are percentage-style values, not item counts.
        ''' </summary>
        Public Event NextProgress As IComExecutable.NextProgressEventHandler Implements IComExecutable.NextProgress
        ''' <summary>
        ''' Carries status text for the current step. An empty string is raised after each major
        ''' write phase and during cleanup, and DevRptCallBack raises formatted resource messages
        ''' while a package write runs.
        ''' </summary>
        Public Event NextDevice As IComExecutable.NextDeviceEventHandler Implements IComExecutable.NextDevice

        ''' <summary>
        ''' Overall success flag of a package write. It is set True just before WriteStartByPackage
        ''' and then ANDed with each report's status in DevRptCallBack. It is forced False when the
        ''' final report fails or, in the address path, when the countdown expires.
        ''' </summary>
        Private m_PackageWriteResult As Boolean = False

        ''' <summary>
        ''' Countdown of 3-second polls shared by the package loops and DevRptCallBack. The loops
        ''' start it at 50 and decrement it on each poll, and every DevRptSetPackageDataStatus
        ''' report resets it to 50. A package write is therefore abandoned after about 50 × 3 = 150
        ''' seconds without a status report.
        ''' </summary>
        Private m_CountDownValue As Integer

        ''' <summary>
        ''' The log and data folders go to the base constructor; m_DataFolder later receives the
        ''' cache file. The two box flags drive private-box creation in the auth writes, and
        ''' WriteDeviceInfo can still clear m_CreateUserBoxAuto for a given device.
        ''' </summary>
        Public Sub New(ByVal _TargetDevice As DRADEVIO.bt.psa.v4.DataObjectV54.CDevice, ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String, ByVal _CreateUserBoxAuto As Boolean, ByVal _BoxNameToUserName As Boolean)
            MyBase.New(_LogFolder, _DataFolder)

            m_CryptoKey = _CryptoKey
            ' The sequence works on the object returned by Copy, not on the caller's reference,
            ' and later writes flags and collections back into that object.
            m_targetDevice = _TargetDevice.Copy
            m_CreateUserBoxAuto = _CreateUserBoxAuto
            m_BoxNameToUserName = _BoxNameToUserName
        End Sub

        ''' <summary>execute device information write</summary>
        ''' <remarks>call after end executing</remarks>
        Public Sub Execute() Implements IComExecutable.Execute
            Try
                ' Lets the UI process pending messages before the long blocking write starts,
                ' because Execute does not return until the whole device session has ended.
                System.Windows.Forms.Application.DoEvents()

                RaiseEvent NextProgress(10.0)
                If m_targetDevice Is Nothing Then
                    m_ExecuteResult = False
                End If

                ' The result starts as a copy of the data before writing; the steps below replace
                ' only the parts that the write touched or read back.
                m_ResultDevice = m_targetDevice.Copy()
                ' m_DeviceManagementInfo must already be set through the DeviceManagementInfo
                ' property; WriteDeviceInfo stores the same value back into the field.
                m_ExecuteResult = Me.WriteDeviceInfo(m_targetDevice, Me.m_DeviceManagementInfo)

                RaiseEvent NextProgress(100.0)
                ' On failure the result device stays as the pre-write copy, and no cache file is
                ' saved.
                If m_ExecuteResult = False Then
                    Return
                End If

                'do not write admin information 
                m_ResultDevice.AdminDeviceInfo = m_targetDevice.AdminDeviceInfo.Copy
                ' These copies take what the target device object holds after WriteDeviceInfo,
                ' including anything its read steps stored in DeviceDataB02.
                m_ResultDevice.DeviceDataB02.DeviceAdminSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy

                '一時的に書き込み元情報を書き込み結果に反映
                If isDoLoad(Me.m_DeviceManagementInfo, EFunction.Authentication) Then
                    m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy
                End If

                ' Address data follows the same DoLoad rule as authentication above.
                If isDoLoad(Me.m_DeviceManagementInfo, EFunction.Address) Then
                    m_ResultDevice.DeviceDataB02.Address = m_targetDevice.DeviceDataB02.Address.Copy
                End If

                'no write (Public box data)
                m_ResultDevice.DeviceDataB02.DeviceBox = m_targetDevice.DeviceDataB02.DeviceBox.Copy

                '2.4.1 計測 20110125
                m_ResultDevice.DeviceData = m_targetDevice.DeviceDataB02.Copy

                '2.0.4
                '一時的にファイルにキャッシュを保存（正式ファイルはあとで）
                CLocalFileConctol.SaveToCacheFile(m_targetDevice, m_DataFolder, m_DeviceManagementInfo, m_CryptoKey)

            Catch ex As Exception
            Finally
                RaiseEvent TaskEnd()
            End Try
        End Sub


        ''' <summary>
        ''' excute workmodule thread
        ''' </summary>
        ''' <param name="_Device">target device property objecr</param>
        ''' <param name="m_DeviceManagementInfo"></param>
        ''' <returns>Write result</returns>
        ''' <remarks>
        ''' [1] connect and login
        ''' [2] write each function data
        ''' [3] logout
        ''' </remarks>
        Public Function WriteDeviceInfo(ByVal _Device As bt.psa.v4.DataObjectV54.CDevice, ByVal m_DeviceManagementInfo As InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As Boolean
            ' Replaces the current target and resets LastError to NO_ERROR, so the error code left
            ' on a False return is the one set by the failing step. Steps that return False
            ' without setting LastError here leave NO_ERROR, unless the called method sets it
            ' itself.
            Me.m_targetDevice = _Device
            'v2.3.0
            Me.m_BeforeDeviceData = Me.m_targetDevice.DeviceDataB01.Copy
            Me.m_AfterDeviceData = Me.m_targetDevice.DeviceData.Copy
            Me.LastError = ESDKLIBERROR.NO_ERROR
            Me.m_DeviceManagementInfo = m_DeviceManagementInfo
            ' These flags record how far the session got, so that Finally undoes only what was
            ' done. It exits the lock only after EnterDeviceLock succeeded and logs out only after
            ' Login succeeded.
            Dim bolIsConnectSuccess As Boolean
            Dim bolIsLoginSuccess As Boolean
            Dim bolIsDeviceLockEnter As Boolean

            RaiseEvent NextProgress(20.0)
            bolIsConnectSuccess = False
            bolIsLoginSuccess = False
            bolIsDeviceLockEnter = False
            Try

                ' Connect receives the management info. Failing here returns before any login, so
                ' Finally performs neither a logout nor an unlock.
                If Not Connect(m_DeviceManagementInfo) Then
                    Me.LastError = ESDKLIBERROR.CONNECT
                    Return False
                End If
                bolIsConnectSuccess = True

                '*** login ***************************************
                If Not Login() Then
                    Me.LastError = ESDKLIBERROR.LOGIN
                    Return False
                End If
                bolIsLoginSuccess = True

                ' AFTER_LOGIN_WAIT is a sleep in milliseconds, applied after login and again
                ' around unlock and logout in Finally; a value of 0 disables all of these pauses.
                If (AFTER_LOGIN_WAIT <> 0) Then System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)


                '*** Admin Data *********************************************************************************
                If Not Me.GetAdminDataCommon() Then
                    Return False
                End If
                '1.9.0 暗号化対応
                'ハードディスク無しの場合は書き込み前の暗号認証処理をしない
                If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.IsPasswordAgreement OrElse Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled Then
                    m_CreateUserBoxAuto = False
                End If
                '************************************************************************************************


                '*** Device Lock
                If Not EnterDeviceLock() Then
                    Me.LastError = ESDKLIBERROR.DEVICE_LOCK
                    Return False
                End If
                bolIsDeviceLockEnter = True

                'v2.4.0 計測
                Dim auditLogStatus As CSdkSequence.EAuditLogStatus
                ' A failure to read the audit log status is reported as GET_SUPPORTFUNCTION, the
                ' same code used when the audit log is full.
                If Not GetAuditLogStatus(auditLogStatus) Then
                    Me.LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    Return False
                End If

                ' A Full log blocks the write outright. The dialog is shown between
                ' progressSuspend and progressResume, so the parent form is disabled and progress
                ' is paused while it is open.
                If (auditLogStatus = EAuditLogStatus.Full) Then
                    Dim myMessageBox As CMessageBox = New CMessageBox
                    Me.progressSuspend()
                    CMessageBox.ShowError(m_Parent, "ERROR_LOG_FULL")
                    Me.progressResume()
                    Me.LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    Return False
                End If

                ' NearFull asks the user. Answering No aborts with USER_CANCEL; any other answer
                ' continues. progressResume runs on both branches, so the form is re-enabled
                ' either way.
                If (auditLogStatus = EAuditLogStatus.NearFull) Then
                    Dim myMessageBox As CMessageBox = New CMessageBox
                    Me.progressSuspend()
                    If CMessageBox.ShowYesNoWarning(m_Parent, "WARNING_LOG_NEARFULL") = System.Windows.Forms.DialogResult.No Then
                        Me.progressResume()
                        Me.LastError = ESDKLIBERROR.USER_CANCEL
                        Return False
                    Else
                        Me.progressResume()
                    End If
                End If

                ' Progress reaches 40 only after connect, login, admin read, lock and the
                ' audit-log checks have all passed.
                RaiseEvent NextProgress(40.0)

                '******AdminData****************************************************
                If m_DeviceManagementInfo.IsLoadFunction(EFunction.BasicInfo) Then
                    If Not Me.WriteAdminData() Then
                        Return False
                    End If
                    If Not Me.GetAdminData() Then
                        Return False
                    End If
                End If

                ' Attaches OnNextDevice to the event named NowExcutingStatus on the runtime type,
                ' so status strings raised through that event are forwarded as NextDevice. If the
                ' method or the event is not found, the null reference that follows is caught by
                ' the outer Catch, and the write returns False after the admin step.
                Dim OnNextDeviceMethodInfo As System.Reflection.MethodInfo = GetType(CDetailInfoWriteSequence).GetMethod("OnNextDevice")

                Dim oType As Type = Me.GetType()
                Dim einfo As Reflection.EventInfo = oType.GetEvent("NowExcutingStatus")

                Dim dgt As Type = einfo.EventHandlerType
                ' CreateDelegate binds the handler to this instance, and the event's add accessor
                ' is invoked with it in the same way an AddHandler statement would do.
                Dim method As [Delegate] = [Delegate].CreateDelegate(dgt, Me, OnNextDeviceMethodInfo)
                Dim addHandler1Method As Reflection.MethodInfo = einfo.GetAddMethod()

                Dim addHandlerArguments() As [Object] = {method}
                addHandler1Method.Invoke(Me, addHandlerArguments)

                ' Progress 50 marks the start of the function writes: authentication, then
                ' address, then the box reads.
                RaiseEvent NextProgress(50.0)
                '******AuthenticationData****************************************************
                If m_DeviceManagementInfo.IsLoadFunction(EFunction.Authentication) Then
                    'Login password check by SMcmd 090605
                    Dim bolModified As Boolean = False
                    If Not m_targetDevice.DeviceData.Authentication.Equals(Me.m_targetDevice.DeviceDataB02.Authentication) Then
                        bolModified = True
                        'for iM operation memory unnecessary action
                        If Me.m_targetDevice.DeviceData.Authentication.AuthSetting.EditFlag <> EEditFlag.Registered Then
                            Me.m_targetDevice.DeviceData.Authentication.AuthSetting.EditFlag = EEditFlag.Registered
                        End If
                    End If

                    If Not bolModified Then
                        ' Users are only scanned when the object comparison found no difference.
                        ' Example: no setting change and user 3 of 10 has EditFlag Modified →
                        ' bolModified becomes True, and the tracks are not scanned.
                        For i As Integer = 0 To Me.m_targetDevice.DeviceData.Authentication.UserCollection.Count - 1
                            If Me.m_targetDevice.DeviceData.Authentication.UserCollection(i).EditFlag = EEditFlag.Modified Then
                                bolModified = True
                            End If
                        Next
                    End If

                    If Not bolModified Then
                        ' Tracks are scanned only if neither the Authentication object nor any
                        ' user showed a change.
                        For i As Integer = 0 To Me.m_targetDevice.DeviceData.Authentication.TrackCollection.Count - 1
                            If Me.m_targetDevice.DeviceData.Authentication.TrackCollection(i).EditFlag = EEditFlag.Modified Then
                                bolModified = True
                            End If
                        Next
                    End If

                    If Not bolModified Then
                        ' Last check: a change in the operation level alone still triggers a full
                        ' WriteAuthData.
                        bolModified = Me.isModifiedOperationLevel
                    End If


                    If bolModified Then
                        If Not Me.WriteAuthData() Then
                            Return False
                        End If

                        ' The empty NextDevice clears the status text after the auth write; the
                        ' address block does the same after its own write.
                        RaiseEvent NextDevice("")
                    End If
                    If Not Me.GetAuthData() Then
                        Return False
                    End If
                End If

                '1.3.9 '*******************************************************************
                RaiseEvent NextProgress(90.0)

                '******AddressData***************************************************
                If m_DeviceManagementInfo.IsLoadFunction(EFunction.Address) Then

                    ' Address data is written whenever the function is selected; WriteAddressData
                    ' makes its own conflict checks. It is then re-read together with the Tsi and
                    ' fax permanent settings, which WriteAddressData may have changed.
                    If Not Me.WriteAddressData() Then
                        Return False
                    End If

                    RaiseEvent NextDevice("")

                    If Not Me.GetAddressData() Then
                        Return False
                    End If

                    If Not Me.GetDevicePermanentSetting_Tsi() Then
                        Return False
                    End If
                    If Not Me.GetDevicePermanentSetting_Fax() Then
                        Return False
                    End If
                End If
                '******AddressData***************************************************

                '******BoxConfigration*********************************************************************************
                If Not Me.GetBoxConfiguration() Then
                    Me.LastError = ESDKLIBERROR.GET_BOX_CONFIG
                    Return False
                End If
                '******BoxData*********************************************************************************
                If Not Me.GetBoxData(Convert.ToInt32(Me.m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) Then
                    Return False
                End If

                ' When a user box list was read, box names in the abbreviation and program key
                ' collections of DeviceDataB02 are refreshed from it.
                If Not Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList Is Nothing Then
                    Converter.CAddressDataUtility.UpdateBoxNameForAddress(Me.m_targetDevice.DeviceDataB02.Address.AbbrCollection, Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    Converter.CAddressDataUtility.UpdateBoxNameForAddress(Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                End If

                Return True
            Catch ex As Exception
                ' Any exception ends the write with False; LastError keeps the value of the last
                ' step that set it, which may be NO_ERROR.
                Return False
            Finally

                ' Cleanup runs on every exit path, including the early Returns above: error detail
                ' fetch, unlock, logout and logger close. Its own exceptions are swallowed, so
                ' they cannot replace the method's return value.
                RaiseEvent NextDevice("")
                Try
                    ' GetLastOpenApiError is only called when a step recorded an error. It runs
                    ' before unlock and logout, while the session that produced the error is still
                    ' open.
                    If Me.LastError <> ESDKLIBERROR.NO_ERROR Then
                        GetLastOpenApiError()
                    End If

                    RaiseEvent NextProgress(100.0)
                    If bolIsDeviceLockEnter Then
                        ExitDeviceLock()
                    End If

                    If (AFTER_LOGIN_WAIT <> 0) Then System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)

                    ' Unlock comes before logout, and each is skipped if its matching step never
                    ' succeeded.
                    If bolIsLoginSuccess Then Logout()
                    If (AFTER_LOGIN_WAIT <> 0) Then System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)

                    ' The logger is closed at the end of every WriteDeviceInfo, so the file named
                    ' by LogFileName is closed once this method returns.
                    If Me.myLogger IsNot Nothing Then Me.myLogger.Close()
                    System.GC.Collect()
                Catch ex As Exception

                End Try
            End Try
        End Function

        ''' <summary>
        ''' confirm administrator (not used)
        ''' </summary>
        ''' <param name="m_DeviceManagementInfo"></param>
        ''' <returns>always False</returns>
        ''' <remarks>
        ''' </remarks>
        Public Function ConfirmAdmin(ByVal m_DeviceManagementInfo As InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As Boolean

        End Function

        ''' <summary>
        ''' After Execute this is the merged result: the pre-write copy plus the read-back parts.
        ''' Before Execute it is Nothing unless a caller has set it.
        ''' </summary>
        Public Property Device() As bt.psa.v4.DataObjectV54.CDevice Implements IComExecutable.Device
            Get
                Return Me.m_ResultDevice
            End Get
            Set(ByVal Value As bt.psa.v4.DataObjectV54.CDevice)
                Me.m_ResultDevice = Value
            End Set
        End Property


        ''' <summary>
        ''' Last error sdk code
        ''' </summary>
        ''' <value>last sdk error code</value>
        ''' <remarks>
        ''' </remarks>
        Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                ' Returns -1 when no fault has been recorded; otherwise the fault code string is
                ' converted with CInt, so faultcode "12" gives 12.
                If Me.m_Fault Is Nothing Then
                    Return -1
                Else
                    Return CInt(Me.m_Fault.faultcode)
                End If
            End Get
            Set(ByVal Value As Integer)
                Me.m_Fault.faultcode = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' Last error 
        ''' </summary>
        ''' <value>wrapper of m_lasterror</value>
        ''' <remarks>
        ''' </remarks>
        Public Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                Return Me.m_LastError
            End Get
            Set(ByVal Value As ESDKLIBERROR)
                m_LastError = Value
            End Set
        End Property

        Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                If Me.m_Fault Is Nothing Then
                    ' A single space, not an empty string, is returned when no fault has been
                    ' recorded.
                    Return " "
                Else
                    Return Me.m_Fault.faultstring
                End If
            End Get
            Set(ByVal Value As String)
                Me.m_Fault.faultstring = Value
            End Set
        End Property
        Public Property Parent() As System.Windows.Forms.Form Implements IComExecutable.Parent
            Get
                Return m_Parent
            End Get
            Set(ByVal Value As System.Windows.Forms.Form)
                m_Parent = Value
            End Set
        End Property

        ''' <summary>
        ''' Must be assigned before Execute. Execute passes this value to WriteDeviceInfo, and the
        ''' package writes take the device's host address from it.
        ''' </summary>
        Public Property DeviceManagementInfo() As InterfaceDefine.DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
            Set(ByVal Value As InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
                m_DeviceManagementInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' True only when the function is selected for loading and its source is the device;
        ''' isDoLoad below checks only the first condition. ItemByFunction's result is used without
        ''' a Nothing check, so the function needs an entry in LoadConfigList.
        ''' </summary>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _Function As EFunction) As Boolean
            Dim myLoadConfig As InterfaceDefine.DeviceManagement.CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
            If myLoadConfig.DoLoad AndAlso myLoadConfig.LoadOption = ELoadOption.Device Then
                Return True
            End If

            Return False
        End Function


        ''' <summary>
        ''' Example: DoLoad True with a LoadOption other than Device → isDoLoad returns True and
        ''' isLoadFromDevice returns False.
        ''' </summary>
        Private Function isDoLoad(ByVal _DeviceManagementInfo As InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _Function As EFunction) As Boolean
            Dim myLoadConfig As InterfaceDefine.DeviceManagement.CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
            If myLoadConfig.DoLoad Then
                Return True
            End If

            Return False
        End Function


        ''' <summary>
        ''' Pause is signalled before the parent is disabled, so the host stops progress first;
        ''' progressResume reverses both steps in the opposite order.
        ''' </summary>
        Private Sub progressSuspend()
            RaiseEvent PauseProgress(False)
            m_Parent.Enabled = False

        End Sub
        Private Sub progressResume()
            m_Parent.Enabled = True
            RaiseEvent PauseProgress(True)
        End Sub

        Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                ' Returns an empty string when no logger exists; otherwise the file name of the
                ' logger that WriteDeviceInfo closes at the end of its run.
                If Me.myLogger Is Nothing Then
                    Return ""
                End If
                Return Me.myLogger.FileName
            End Get
        End Property


        ''' <summary>Auth data write processing</summary>
        ''' <remarks>
        ''' for Bio auth(AU102), name and register auth No equals
        ''' </remarks>
        Protected Function WriteAuthData() As Boolean
            ' Writes the authentication data one item at a time. When the amounts exceed
            ' FileWriteCount on a device with an HDD, the whole job is handed to
            ' WriteAuthDataByPackage instead. The two flags come from the device's auth method
            ' string in DeviceDataB02, so at most one of them is True.
            Dim bolIsBioMetricAuth As Boolean = False
            Dim bolIsIcCardAuth As Boolean = False

            '++ <3.0.0> <TMS> ユーザー情報が増加している場合にデバイスの情報を読み直す
            If Not Me.GetAuthData() Then
                Return False
            End If

            If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod = "BiometricAuth" Then
                bolIsBioMetricAuth = True
            End If

            If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod = "CardAuth" Then
                bolIsIcCardAuth = True
            End If

            ' If the device's AuthSetting in DeviceDataB02 no longer equals the one in
            ' DeviceDataB01, the write stops with CONFLICT_AUTHDATA rather than overwriting it.
            If Not Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.Equals(Me.m_targetDevice.DeviceDataB01.Authentication.AuthSetting) Then
                Me.LastError = ESDKLIBERROR.CONFLICT_AUTHDATA
                Return False
            End If

            'v2.10.0 <要求#112-B02> 簡易設定無しの時のみ機能間整合性チェック実施
            If (Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode <> DataObjectV54.Device.UserAuth.CAuthSetting.EAuthModeSimple.None OrElse _
            Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleTrackMode <> DataObjectV54.Device.UserAuth.CAuthSetting.ETrackModeSimple.None) Then
                'v2.11.0(4-99099) FreeModeから書き込まれた設定と一致している場合に書き込めないため上記にてB01と比較した
                If Not Me.m_targetDevice.DeviceData.Authentication.AuthSetting.IsSameAuthModeForDetailWrite(Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting) Then
                    Me.LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                    Return False
                End If
            End If

            Dim bolIsLocalDevice As Boolean = True
            If Me.m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                bolIsLocalDevice = False
            End If

            'add ic card User request 20141013
            'register cardauth
            Dim icCardnUserListRegist As DataObjectV54.Device.UserAuth.CUserInfoCollection = Nothing
            Dim icCardnUserListDelete As DataObjectV54.Device.UserAuth.CUserInfoCollection = Nothing
            Dim bioListRegist As DataObjectV54.Device.UserAuth.CUserInfoCollection = Nothing
            Dim bioListDelete As DataObjectV54.Device.UserAuth.CUserInfoCollection = Nothing

            Dim myUserListRegist As DataObjectV54.Device.UserAuth.CUserInfoCollection
            Dim UserSettingRegist As DataObjectV54.Device.UserAuth.CUserInfo
            Dim myTrackListRegist As DataObjectV54.Device.UserAuth.CTrackInfoCollection
            Dim myUserListAppend As DataObjectV54.Device.UserAuth.CUserInfoCollection
            Dim myUserListDelete As DataObjectV54.Device.UserAuth.CUserInfoCollection
            Dim myTrackListDelete As DataObjectV54.Device.UserAuth.CTrackInfoCollection
            Dim myUserBoxList As DataObjectV54.Device.Box.CUserBoxList

            Try
                ' The register, public-user, track and append lists are built from the target
                ' device before the size check. The register list is also used to derive the
                ' biometric and IC card lists.
                myUserListRegist = Converter.CAuthDataUtility.CreateRegistUserList(Me.m_targetDevice)

                'for ver2.x time optimize 
                UserSettingRegist = Converter.CAuthDataUtility.CreateRegistPublicUserSetting(Me.m_targetDevice)

                myTrackListRegist = Converter.CAuthDataUtility.CreateRegistTrackList(Me.m_targetDevice)

                myUserListAppend = Converter.CAuthDataUtility.CreateAppendUserList(Me.m_targetDevice)

                '<2.9.4> <不具合対応>
                If bolIsBioMetricAuth Then
                    ' Biometric register and delete lists are built only for device type Au102,
                    ' compared case-insensitively through ToUpper; for other biometric types they
                    ' remain Nothing.
                    If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType.ToUpper.Equals("Au102".ToUpper) Then
                        bioListRegist = Converter.CAuthDataUtility.CreateBiometricRegiserUserList_Au102(Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection, myUserListRegist)
                        bioListDelete = Converter.CAuthDataUtility.CreateBiometricDeleteUserList_Au102(Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection, myUserListRegist)
                    End If
                End If
                If bolIsIcCardAuth Then
                    'Create IC Card
                    icCardnUserListRegist = Converter.CAuthDataUtility.CreateIcCardRegiserUserList(Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection, myUserListRegist)
                    icCardnUserListDelete = Converter.CAuthDataUtility.CreateIcCardDeleteUserList(Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection, myUserListRegist)
                End If

                myUserListDelete = Converter.CAuthDataUtility.CreateDeleteUserList(Me.m_targetDevice)

                myTrackListDelete = Converter.CAuthDataUtility.CreateDeleteTrackList(Me.m_targetDevice)

                'v2.0.0 書き込み件数制限解除
                Dim overLimitCount As Integer = FileWriteCount

                'v2.0.4 件数判定変更（登録したい件数の方を取得）
                If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled AndAlso overLimitCount <> -1 Then
                    If (myUserListRegist.Count > overLimitCount OrElse _
                        myTrackListRegist.Count > overLimitCount OrElse _
                        myUserListAppend.Count > overLimitCount OrElse _
                        myUserListDelete.Count > overLimitCount OrElse _
                        myTrackListDelete.Count > overLimitCount) Then

                        If Not WriteAuthDataByPackage(bolIsBioMetricAuth, bolIsIcCardAuth) Then
                            Return False
                        End If

                        ' Returning True after the package write skips everything below, including
                        ' the re-read of the user list. WriteAuthDataByPackage does its own
                        ' counter clearing and operation-level write.
                        Return True
                    End If
                End If

                ''****************************
                'IcCar won't get from device
                ''****************************
                myUserListRegist.Clear()
                ' The register list is rebuilt without IC card data for the item-by-item path. The
                ' earlier list was needed only to derive the biometric and card lists.
                myUserListRegist = Converter.CAuthDataUtility.CreateRegistUserListOmitIcCard(Me.m_targetDevice)

                '***** DeviceAuthentication ***********************************************************************************
                If Me.m_targetDevice.DeviceData.Authentication.AuthSetting.EditFlag = EEditFlag.Registered Then
                    If Not Me.WriteDevicePermanentSetting_Authentication() Then
                        Me.LastError = ESDKLIBERROR.SET_AUTHSETTING
                        Return False
                    End If
                End If
                Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting = Me.m_targetDevice.DeviceData.Authentication.AuthSetting.Copy

                '*** PublicUser ********************************************************************************************
                '20110329 temp orgの変更に対応するため他の処理を省く
                If isPublicOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    If Not WritePublicUser() Then
                        Me.LastError = ESDKLIBERROR.SET_AUTHSETTING
                        Return False
                    End If
                End If
                ' Track deletion always runs. The update, append and counter-clear steps run only
                ' when track management is on in the new setting, and always in that order after
                ' deletion.
                If Not Me.DeleteTrack(myTrackListDelete) Then
                    Me.LastError = ESDKLIBERROR.DELETE_TRACK
                    'v2.0.0 クリアするのでない場合の障害を修正
                    Return False
                End If

                If isTrackManagementOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    If Not Me.WriteTrackSettingForUpdate(myTrackListRegist) Then
                        Me.LastError = ESDKLIBERROR.SET_TRACK
                        Return False
                    End If


                    If Not Me.WriteTrackSettingForAppend(myTrackListRegist) Then
                        Me.LastError = ESDKLIBERROR.SET_TRACK
                        Return False
                    End If

                    If Not Me.ClearTrackCounter(myTrackListRegist) Then
                        Me.LastError = ESDKLIBERROR.SET_TRACK_COUNTER_CLEAR
                        Return False
                    End If
                End If

                ' Users are deleted before registration, and registration happens only when user
                ' authentication is on. When track management is also on, updateLinkTrackID first
                ' clears links to tracks that are missing or Modified.
                If Not DeleteUserAuthSetting(myUserListDelete) Then
                    Me.LastError = ESDKLIBERROR.DELETE_USER
                    Return False
                End If

                If isUserAuthOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    If isTrackManagementOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                        updateLinkTrackID(myUserListRegist, Me.m_targetDevice.DeviceData.Authentication.TrackCollection)
                    End If

                    If Not RegistUserAuthSetting(myUserListRegist, Me.m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode) Then
                        Me.LastError = ESDKLIBERROR.SET_USERAUTH
                        Return False
                    End If

                    ' assign exist auth number
                    If bolIsBioMetricAuth Then
                        Converter.CAuthDataUtility.UpdateAuthNo(myUserListRegist, bioListRegist)
                    End If
                    If bolIsIcCardAuth Then
                        Converter.CAuthDataUtility.UpdateAuthNo(myUserListRegist, icCardnUserListRegist)
                    End If

                    If Not ClearUserCounter(myUserListRegist) Then
                        Me.LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER_CLEAR
                        Return False
                    End If

                    ' For biometric and card authentication, the old auth data is deleted before
                    ' the new data is written, using the list pair built above.
                    If bolIsBioMetricAuth Then
                        If Not DeleteUserAuthData(bioListDelete) Then
                            Me.LastError = ESDKLIBERROR.DELETE_USERAUTH_DATA
                            Return False
                        End If
                        If Not Me.WriteUserAuthData(bioListRegist, False) Then
                            Me.LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If
                    End If
                    If bolIsIcCardAuth Then
                        If Not DeleteUserAuthData(icCardnUserListDelete) Then
                            Me.LastError = ESDKLIBERROR.DELETE_USERAUTH_DATA
                            Return False
                        End If
                        If Not Me.WriteUserAuthData(icCardnUserListRegist, False) Then
                            Me.LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If
                    End If

                End If

                'v2.4.1(4-99050)
                'デバイスから取得ではなく書き込み情報を利用するよう変更
                Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()
                If Not Me.GetUserAuthSetting() Then
                    Return False
                End If

                ' Private boxes are created only when m_CreateUserBoxAuto survived the HDD and
                ' password check in WriteDeviceInfo and the auth type is not server. The box list
                ' comes from the appended users and the existing user box list.
                If m_CreateUserBoxAuto AndAlso Not Me.m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                    'create list for create userbox

                    '6.10.0.0 プライベートボックス作成対象をコピー先で作成・登録されたユーザーとする
                    Dim myUserName As New ArrayList
                    myUserBoxList = Converter.CAuthDataUtility.CreateRegistBoxList(myUserListAppend, Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, myUserName)

                    If Not Me.CreatePrivateBox(myUserBoxList, m_BoxNameToUserName) Then
                        Me.LastError = ESDKLIBERROR.CREATE_BOX_PRIVATE
                        Return False
                    End If
                End If
                'v2.1.0 追加
                Me.IsModedOperation = isModifiedOperationLevel()
                If Me.IsModedOperation AndAlso Not Me.WriteOperationLevelSetting Then
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If


            Finally
                ' Local lists are released and the status text is cleared on every exit, including
                ' the early return from the package path.
                myUserListRegist = Nothing
                UserSettingRegist = Nothing
                myTrackListRegist = Nothing
                myUserBoxList = Nothing
                bioListRegist = Nothing
                bioListDelete = Nothing
                icCardnUserListRegist = Nothing
                icCardnUserListDelete = Nothing
                myUserListDelete = Nothing
                myTrackListDelete = Nothing
                myUserListAppend = Nothing

                RaiseEvent NextDevice("")
            End Try

            Return True
        End Function

        ''' <summary>
        ''' Example: a user linked to track "Sales" whose track is Modified in the new collection,
        ''' or missing from it, ends with an empty TrackName and TrackID. A user whose TrackName is
        ''' not accepted by isGoodKey is looked up by numeric TrackID instead. A Nothing list
        ''' changes nothing.
        ''' </summary>
        Private Sub updateLinkTrackID(ByVal userList As DataObjectV54.Device.UserAuth.CUserInfoCollection, ByVal trackList As DataObjectV54.Device.UserAuth.CTrackInfoCollection)
            If userList Is Nothing OrElse trackList Is Nothing Then
                Return
            End If
            Dim oAuth As DataObjectV54.Device.UserAuth.CUserInfo = Nothing
            Dim oTrack As DataObjectV54.Device.UserAuth.CTrackInfo = Nothing

            For i As Integer = 0 To userList.Count - 1
                oAuth = userList(i)
                oTrack = Nothing
                If isGoodKey(oAuth.AuthUserSetting.TrackName) Then
                    oTrack = trackList.ItemByTrackName(oAuth.AuthUserSetting.TrackName)
                ElseIf isGoodKey(oAuth.AuthUserSetting.TrackID) AndAlso isGoodId(oAuth.AuthUserSetting.TrackID) Then
                    oTrack = trackList.ItemByTrackID(Convert.ToInt32(oAuth.AuthUserSetting.TrackID))
                End If
                If oTrack Is Nothing OrElse oTrack.EditFlag = EEditFlag.Modified Then
                    oAuth.AuthUserSetting.TrackName = ""
                    oAuth.AuthUserSetting.TrackID = ""
                End If
            Next
        End Sub

        ''' <summary>
        ''' GetAddressData runs first. The three configuration comparisons then treat any difference
        ''' between the edited DeviceData and DeviceDataB02 as a conflict, unless IsModedOperation
        ''' is True.
        ''' </summary>
        Protected Function WriteAddressData() As Boolean

            If Not Me.GetAddressData() Then
                Return False
            End If

            If Not Me.m_targetDevice.DeviceData.Address.AbbrConfiguration.Equals(Me.m_targetDevice.DeviceDataB02.Address.AbbrConfiguration) Then
                If Not IsModedOperation Then
                    Me.LastError = ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
                    Return False
                End If
            End If
            If Not Me.m_targetDevice.DeviceData.Address.GroupAbbrConfiguration.Equals(Me.m_targetDevice.DeviceDataB02.Address.GroupAbbrConfiguration) Then
                If Not IsModedOperation Then
                    Me.LastError = ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
                    Return False
                End If
            End If
            If Not Me.m_targetDevice.DeviceData.Address.ProgramKeyConfiguration.Equals(Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyConfiguration) Then
                If Not IsModedOperation Then
                    Me.LastError = ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
                    Return False
                End If
            End If

            ' Register lists, S/MIME differences and public box lists are all built before the
            ' package decision, so both paths share them; the delete lists are built last.
            Dim myAbbrListRegist As DataObjectV54.Device.Address.CAbbrCollection
            Dim myAbbrListDelete As DataObjectV54.Device.Address.CAbbrCollection
            Dim myGroupAbbrListRegist As DataObjectV54.Device.Address.CGroupAbbrCollection
            Dim myGroupAbbrListDelete As DataObjectV54.Device.Address.CGroupAbbrCollection
            Dim myProgramKeyListRegist As DataObjectV54.Device.Address.CProgramKeyCollection
            Dim myProgramKeyListDelete As DataObjectV54.Device.Address.CProgramKeyCollection
            Dim lst_DeleteSmime As DataObjectV54.Device.Address.Parameter.CSMimeSettingList = Nothing
            Dim lst_AddSmime As DataObjectV54.Device.Address.Parameter.CSMimeSettingList = Nothing
            Dim myAbbrBoxList As DataObjectV54.Device.Box.CUserBoxList
            Dim myProgramBoxList As DataObjectV54.Device.Box.CUserBoxList
            Dim myAbbrLinkList As New Hashtable()
            Dim myProgramLinkList As New Hashtable()

            myAbbrListRegist = Converter.CAddressDataUtility.CreateRegistAbbrList(Me.m_targetDevice)
            myGroupAbbrListRegist = Converter.CAddressDataUtility.CreateRegistGroupAbbrList(Me.m_targetDevice)
            myProgramKeyListRegist = Converter.CAddressDataUtility.CreateRegistProgramKeyList(Me.m_targetDevice)

            ' getSetSmimeList compares the register lists with DeviceDataB02 and fills
            ' lst_AddSmime and lst_DeleteSmime by reference. Only the item-by-item path uses these
            ' lists; the package path builds its own.
            Me.getSetSmimeList(myAbbrListRegist, myProgramKeyListRegist, lst_AddSmime, lst_DeleteSmime)

            ' Each public box list comes with a link table from box position to abbreviation or
            ' key number, which updateBoxId uses after CreatePublicBox.
            myAbbrBoxList = Converter.CAddressDataUtility.CreateCreatePublicBoxList(myAbbrListRegist, myAbbrLinkList)
            myProgramBoxList = Converter.CAddressDataUtility.CreateCreatePublicBoxList(myProgramKeyListRegist, myProgramLinkList)

            myAbbrListDelete = Converter.CAddressDataUtility.CreateDeleteAbbrList(Me.m_targetDevice)
            myGroupAbbrListDelete = Converter.CAddressDataUtility.CreateDeleteGroupAbbrList(Me.m_targetDevice)
            myProgramKeyListDelete = Converter.CAddressDataUtility.CreateDeleteProgramKeyList(Me.m_targetDevice)

            '2.0.0 書き込み件数制限解除
            Dim overLimitCount As Integer = FileWriteCount
            Dim bolIsPackageWrite As Boolean = False

            'v2.0.4 件数判定変更（登録したい件数の方を取得）
            If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled AndAlso overLimitCount <> -1 Then
                If (myAbbrListDelete.Count > overLimitCount OrElse _
                    myGroupAbbrListDelete.Count > overLimitCount OrElse _
                    myProgramKeyListDelete.Count > overLimitCount OrElse _
                    myAbbrListRegist.Count > overLimitCount OrElse _
                    myGroupAbbrListRegist.Count > overLimitCount OrElse _
                    myProgramKeyListRegist.Count > overLimitCount) Then
                    bolIsPackageWrite = True
                End If
            End If

            ' In package mode, public boxes are still created directly before the package starts,
            ' so their BoxIDs are already in the register lists when WriteAddressDataByPackage
            ' queues them.
            If bolIsPackageWrite Then
                'for Public Box register  by package
                If myAbbrBoxList.Count > 0 Then
                    If Me.CreatePublicBox(myAbbrBoxList) Then
                        Me.updateBoxId(myAbbrListRegist, myAbbrBoxList, myAbbrLinkList)
                    Else
                        Me.LastError = ESDKLIBERROR.CREATE_BOX_PUBLIC
                        Return False
                    End If
                End If
                If myProgramBoxList.Count > 0 Then
                    If Me.CreatePublicBox(myProgramBoxList) Then
                        Me.updateBoxId(myProgramKeyListRegist, myProgramBoxList, myProgramLinkList)
                    Else
                        Me.LastError = ESDKLIBERROR.CREATE_BOX_PUBLIC
                        Return False
                    End If
                End If


                If Not Me.WriteAddressDataByPackage(myAbbrListRegist, myProgramKeyListRegist) Then
                    Return False
                End If


                'catcher 2nd server support
                If Me.isModifiedTsiSetting Then
                    If Not Me.WriteTsiSetting() Then
                        Me.LastError = ESDKLIBERROR.GET_OPTION
                        Return False
                    End If
                End If

                If Me.isModifiedFaxSetting Then
                    If Not Me.WriteFaxSetting() Then
                        Me.LastError = ESDKLIBERROR.SET_PERMANENTFAX
                        Return False
                    End If
                End If
            Else
                ' Item-by-item order: S/MIME entries, program keys, groups and abbreviations are
                ' deleted in that order. Boxes are then created, and abbreviations, photos, groups
                ' and program keys are registered before the new S/MIME settings.
                If Not Me.DeleteAbbrSmime(lst_DeleteSmime) Then
                    Me.LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
                    Return False
                End If
                If Not Me.DeleteProgramKey(myProgramKeyListDelete) Then
                    Me.LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
                    Return False
                End If
                If Not Me.DeleteGroupAbbr(myGroupAbbrListDelete) Then
                    Me.LastError = ESDKLIBERROR.DELETE_GROUP_ABBR
                    Return False
                End If

                If Not Me.DeleteAbbr(myAbbrListDelete) Then
                    Me.LastError = ESDKLIBERROR.DELETE_ABBR
                    Return False
                End If

                'for Public Box register32
                If myAbbrBoxList.Count > 0 Then
                    ' Boxes are created before RegistAbbr and RegistProgramKey because updateBoxId
                    ' writes the new BoxID into the register lists that those calls send.
                    If Me.CreatePublicBox(myAbbrBoxList) Then
                        Me.updateBoxId(myAbbrListRegist, myAbbrBoxList, myAbbrLinkList)
                    Else
                        Me.LastError = ESDKLIBERROR.CREATE_BOX_PUBLIC
                        Return False
                    End If
                End If
                If myProgramBoxList.Count > 0 Then
                    If Me.CreatePublicBox(myProgramBoxList) Then
                        Me.updateBoxId(myProgramKeyListRegist, myProgramBoxList, myProgramLinkList)
                    Else
                        Me.LastError = ESDKLIBERROR.CREATE_BOX_PUBLIC
                        Return False
                    End If
                End If
                If Me.RegistAbbr(myAbbrListRegist) = False Then
                    Me.LastError = ESDKLIBERROR.REGIST_ABBR
                    Return False
                End If

                If Not Me.WriteAbbrPhotoData(myAbbrListRegist) Then
                    Me.LastError = ESDKLIBERROR.REGIST_ABBR
                    Return False
                End If

                If Me.RegistGroupAbbr(myGroupAbbrListRegist) = False Then
                    Me.LastError = ESDKLIBERROR.REGIST_GROUPABBR
                    Return False
                End If

                'add template AU17
                If Me.RegistProgramKey(myProgramKeyListRegist) = False Then
                    Me.LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                    Return False
                End If

                'catcher 2nd server support
                If Me.isModifiedTsiSetting Then
                    If Not Me.WriteTsiSetting() Then
                        Me.LastError = ESDKLIBERROR.GET_OPTION
                        Return False
                    End If
                End If

                If Me.isModifiedFaxSetting Then
                    If Not Me.WriteFaxSetting() Then
                        Me.LastError = ESDKLIBERROR.SET_PERMANENTFAX
                        Return False
                    End If
                End If
                If Me.WriteAbbrSmime(lst_AddSmime) = False Then
                    Me.LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                    Return False
                End If
            End If


            'v2.9.0 <要求仕様 No.1><要求仕様 No.85>
            If Me.isModifiedProgramPageName Then
                If Not Me.WriteProgramPageName() Then
                    Me.LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                    Return False
                End If
            End If


            '2.3.0 20121227 add AbbrScan
            '2.4.2 Catcherトレータからデータが出力されなかった問題の対策
            If Not Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.Equals(Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan) Then
                If Not Me.WriteAbbrScanSetting() Then
                    Me.LastError = ESDKLIBERROR.REGIST_SCANSETTING
                    Return False
                End If
            End If

            Return True
        End Function

        ''' <summary>
        ''' linkList maps a box's index in boxList to the number of the entry that uses the box.
        ''' Example: linkList {2 → 15} copies the BoxID of boxList(2) into abbreviation 15's
        ''' BoxMode. A Nothing or empty box list changes nothing.
        ''' </summary>
        Private Sub updateBoxId(ByVal list As DataObjectV54.Device.Address.CAbbrCollection, ByVal boxList As DataObjectV54.Device.Box.CUserBoxList, ByVal linkList As Hashtable)
            Dim boxTable As New Hashtable()

            If boxList Is Nothing OrElse boxList.Count = 0 Then
                Return
            End If

            For Each boxNo As Integer In linkList.Keys
                Dim boxInfo As DataObjectV54.Device.Box.CBoxInfo = boxList(boxNo)
                Dim abbrNo As String = Convert.ToString(linkList(boxNo))
                Dim abbr As DataObjectV54.Device.Address.CAbbr = list.ItemByAbbrNo(abbrNo)
                abbr.SendConfiguration.AddressInfo.BoxMode.BoxID = boxInfo.BoxID
            Next
        End Sub

        ''' <summary>
        ''' Program key counterpart of the overload above; entries are looked up by key number.
        ''' </summary>
        Private Sub updateBoxId(ByVal list As DataObjectV54.Device.Address.CProgramKeyCollection, ByVal boxList As DataObjectV54.Device.Box.CUserBoxList, ByVal linkList As Hashtable)
            Dim boxTable As New Hashtable()

            If boxList Is Nothing OrElse boxList.Count = 0 Then
                Return
            End If

            For Each boxNo As Integer In linkList.Keys
                Dim boxInfo As DataObjectV54.Device.Box.CBoxInfo = boxList(boxNo)
                Dim keyNo As String = Convert.ToString(linkList(boxNo))
                Dim prg As DataObjectV54.Device.Address.CProgramKey = list.ItemByKeyNo(keyNo)
                prg.SendConfiguration.AddressInfo.BoxMode.BoxID = boxInfo.BoxID
            Next
        End Sub


        '2.0.0 テンキー登録スマイムAND手動入力SMIME
        Private Sub getSetSmimeList(ByVal abbrList As DataObjectV54.Device.Address.CAbbrCollection, _
                                    ByVal pgrList As DataObjectV54.Device.Address.CProgramKeyCollection, _
                                    ByRef addList As DataObjectV54.Device.Address.Parameter.CSMimeSettingList, _
                                    ByRef delList As DataObjectV54.Device.Address.Parameter.CSMimeSettingList)
            ' Each registered entry is compared with the DeviceDataB02 entry at position number -
            ' 1, so that collection must be ordered by number starting from 1. Example: AbbrNo
            ' "12" reads index 11.
            Dim tmpAdd As New DataObjectV54.Device.Address.Parameter.CSMimeSettingList
            Dim tmpDel As New DataObjectV54.Device.Address.Parameter.CSMimeSettingList
            Dim i As Integer
            Dim e As DataObjectV54.Device.Address.Parameter.CAddressInfo
            For i = 0 To abbrList.Count - 1
                '** get exist smime project 
                e = Me.m_targetDevice.DeviceDataB02.Address.AbbrCollection.Item(CInt(abbrList.Item(i).AbbrNo) - 1).SendConfiguration.AddressInfo
                ' If the new entry has S/MIME, its setting is added only when it differs from the
                ' existing one. If the new entry has none but the existing one has, the existing
                ' setting is queued for deletion. If neither has S/MIME, nothing is queued.
                If abbrList.Item(i).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
                    If Not e.SmimeSetting.Equals(abbrList.Item(i).SendConfiguration.AddressInfo.SmimeSetting) Then
                        tmpAdd.Add(abbrList.Item(i).SendConfiguration.AddressInfo.SmimeSetting)
                    End If
                Else
                    If e.SmimeData = "Exist" Then
                        tmpDel.Add(e.SmimeSetting)
                    End If
                End If
                e = Nothing
            Next

            For i = 0 To pgrList.Count - 1
                '** get exist smime project 
                Dim w As DataObjectV54.Device.Address.Parameter.CAddressInfo = Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection.Item(CInt(pgrList.Item(i).KeyNo) - 1).SendConfiguration.AddressInfo
                If pgrList.Item(i).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
                    If Not w.SmimeSetting.Equals(pgrList.Item(i).SendConfiguration.AddressInfo.SmimeSetting) Then
                        tmpAdd.Add(pgrList.Item(i).SendConfiguration.AddressInfo.SmimeSetting)
                    End If
                Else
                    If w.SmimeData = "Exist" Then
                        tmpDel.Add(w.SmimeSetting)
                    End If
                End If
                w = Nothing
            Next
            ' New lists are always assigned to the ByRef arguments, so callers get empty lists,
            ' never Nothing, when there are no differences.
            addList = tmpAdd
            delList = tmpDel

        End Sub

        '2.0.0 テンキー登録スマイムAND手動入力SMIME
        Private Sub getSetAbbrSmimeListForPackage(ByVal abbrList As DataObjectV54.Device.Address.CAbbrCollection, _
                                    ByRef addList As DataObjectV54.Device.Address.Parameter.CSMimeSettingList, _
                                    ByRef delList As DataObjectV54.Device.Address.Parameter.CSMimeSettingList)
            ' Same comparison as getSetSmimeList, limited to abbreviations, so that the package
            ' path can delete and write abbreviation S/MIME separately from program keys.
            Dim tmpAdd As New DataObjectV54.Device.Address.Parameter.CSMimeSettingList
            Dim tmpDel As New DataObjectV54.Device.Address.Parameter.CSMimeSettingList
            Dim i As Integer
            Dim e As DataObjectV54.Device.Address.Parameter.CAddressInfo
            For i = 0 To abbrList.Count - 1
                '** get exist smime project 
                e = Me.m_targetDevice.DeviceDataB02.Address.AbbrCollection.Item(CInt(abbrList.Item(i).AbbrNo) - 1).SendConfiguration.AddressInfo
                If abbrList.Item(i).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
                    If Not e.SmimeSetting.Equals(abbrList.Item(i).SendConfiguration.AddressInfo.SmimeSetting) Then
                        tmpAdd.Add(abbrList.Item(i).SendConfiguration.AddressInfo.SmimeSetting)
                    End If
                Else
                    If e.SmimeData = "Exist" Then
                        tmpDel.Add(e.SmimeSetting)
                    End If
                End If
                e = Nothing
            Next
            addList = tmpAdd
            delList = tmpDel

        End Sub

        '2.0.0 テンキー登録スマイムAND手動入力SMIME
        Private Sub getSetProgramSmimeListForPackage(ByVal pgrList As DataObjectV54.Device.Address.CProgramKeyCollection, _
                                    ByRef addList As DataObjectV54.Device.Address.Parameter.CSMimeSettingList, _
                                    ByRef delList As DataObjectV54.Device.Address.Parameter.CSMimeSettingList)
            ' Program key half of the same comparison; the existing entry is read at index KeyNo -
            ' 1.
            Dim tmpAdd As New DataObjectV54.Device.Address.Parameter.CSMimeSettingList
            Dim tmpDel As New DataObjectV54.Device.Address.Parameter.CSMimeSettingList
            Dim i As Integer
            For i = 0 To pgrList.Count - 1
                '** get exist smime project 
                Dim w As DataObjectV54.Device.Address.Parameter.CAddressInfo = Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection.Item(CInt(pgrList.Item(i).KeyNo) - 1).SendConfiguration.AddressInfo
                If pgrList.Item(i).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
                    If Not w.SmimeSetting.Equals(pgrList.Item(i).SendConfiguration.AddressInfo.SmimeSetting) Then
                        tmpAdd.Add(pgrList.Item(i).SendConfiguration.AddressInfo.SmimeSetting)
                    End If
                Else
                    If w.SmimeData = "Exist" Then
                        tmpDel.Add(w.SmimeSetting)
                    End If
                End If
                w = Nothing
            Next
            addList = tmpAdd
            delList = tmpDel
        End Sub

        '2.0.0 テンキー登録スマイムAND手動入力SMIME
        Private Sub getDeleteSmimeList(ByVal abbrList As DataObjectV54.Device.Address.CAbbrCollection, ByVal pgrList As DataObjectV54.Device.Address.CProgramKeyCollection, ByRef delList As DataObjectV54.Device.Address.Parameter.CSMimeSettingList)
        End Sub


        '2.3.1 20120116
        Public Function ChangeBoxTypeToPublic(ByVal oUserBoxList As DataObjectV54.Device.Box.CUserBoxList) As Boolean

            ' Turns each private box in the list into a public box, with one request per box, and
            ' stops at the first rejected request. Boxes whose attribute is not "Private" are
            ' skipped without a request.
            Dim iFileId As Integer = 0
            Dim lTimeout As Integer = 1000

            Dim bolResult As Boolean = True

            ' The progress text is the resource message + count + "/" + current + "/" + count.
            ' Example: with 8 boxes, the third box shows the message followed by "8/3/8".
            Dim strTotal As String = CResourceUtility.GetResourceMessage("ChangeUserBoxOwnerMsg") & oUserBoxList.Count & "/"
            Dim strFossil As String = "/" & oUserBoxList.Count
            Try

                For index As Integer = 0 To oUserBoxList.Count - 1
                    Dim oBoxInfo As DataObjectV54.Device.Box.CBoxInfo = oUserBoxList.Item(index)
                    If oBoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then

                        '2.6.0 計測中断不具合修正
                        RaiseEvent NextDevice(strTotal & (index + 1) & strFossil)

                        '項目値の設定
                        Dim sAuthUserType As String = "1"

                        '入力パラメータの設定
                        Dim request As String = "<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>Public</UserType><UserName>Public</UserName><ServerIndex>1</ServerIndex><TrackID>{2}</TrackID></NewOwnerInfo><BoxInfo><BoxID>{3}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>"
                        ' The request carries the AuthKey and LockKey currently held by the
                        ' sequence, a TrackID of "1" and the box's BoxID, with the new owner fixed
                        ' as Public.
                        Dim inParam As String = String.Format(request, Me.m_AuthKey, Me.m_LockKey, sAuthUserType, oBoxInfo.BoxID)

                        '軌跡（In）の記録
                        Me.myLogger.XmlLog("DetailInfoWriteSequence_ChangeBoxTypeToPublic_In", inParam)

                        ' iFileId 0 and lTimeout 1000 are passed as they stand to m_Req.Request;
                        ' the input and output XML are logged around the call.
                        Dim outParam As String = Me.m_Req.Request("AppReqChangeUserBoxOwner", iFileId, lTimeout, inParam)

                        '軌跡（Out）の記録
                        Me.myLogger.XmlLog("DetailInfoWriteSequence_ChangeBoxTypeToPublic_Out", outParam)

                        Me.m_Response = outParam

                        ' A reply that is not an ACK stores its fault, which LastSdkErrorInfo and
                        ' LastOpenAPIErrorDetail then read. The failing BoxID is logged and the
                        ' loop stops, leaving later boxes untouched.
                        Dim result As Boolean = bt.psa.v4.Utility.CMessageUtility.IsAck(outParam, m_MessageNamespace)
                        If Not result Then
                            Me.m_Fault = bt.psa.v4.Utility.CMessageUtility.GetFault(outParam, m_MessageNamespace)
                            bolResult = False
                            Me.log("ChangeBoxTypeToPublic", False, oBoxInfo.BoxID, "Public")
                            Exit For
                        End If
                        Me.log("ChangeBoxTypeToPublic", True, oBoxInfo.BoxID, "Public")
                    End If
                Next
            Catch ex As Exception
                ' Any exception also returns False, logged with "Exception" in place of a BoxID.
                bolResult = False
                Me.log("ChangeBoxTypeToPublic", False, "Exception", "Public")
            End Try
            Return bolResult
        End Function

        'add 20141106 for OpenAPISDK 
        Public Sub OnNextDevice(ByVal sStatus As String)
            ' Public because WriteDeviceInfo finds it by name with GetMethod, which searches only
            ' public methods.
            RaiseEvent NextDevice(sStatus)
        End Sub

        'add 20141106 cal back fucntion 
        Private Sub DevRptCallBack(ByVal sender As Object, ByVal e As OpenAPISDK.BaseLayer.DevRequest.DevReqCallbackArg)

            ' Handles both package report messages. It shares m_ReceivedRptCallback,
            ' m_PackageWriteResult, m_CountDownValue and the item counters with the polling loops
            ' in the package writes. All exceptions are swallowed, so a malformed report cannot
            ' escape to the code that invoked the callback.
            Dim Status As Boolean = True

            Dim SetPackageDataResult As New bt.psa.v4.Utility.Message.CDevRptSetPackageDataResult
            Dim SetPackageDataStatus As New bt.psa.v4.Utility.Message.CDevRptSetPackageDataStatus
            Dim ErrorCount As Integer
            Dim ErrorStatus As Boolean = False

            Try
                ' Reports from other devices are ignored; the host address goes through
                ' ToIpAddress so it can be compared with the IP carried by the report.
                If e.DeviceInfo.IPAddress.Equals(CSdkSequence.ToIpAddress(Me.m_DeviceManagementInfo.HostAddress)) Then

                    'completed File receive
                    If e.OpenAPIMsgName.Equals("DevRptSetPackageDataResult") Then
                        SetPackageDataResult = bt.psa.v4.Utility.CMessageUtility.SetDevRptSetPackageDataResult(e.OpenAPIMessage.OuterXml, Me.m_MessageNamespace)

                        ' The report for FILEID_LAST ends the wait. On success
                        ' m_PackageWriteResult is kept (Status is still True here); on failure it
                        ' is forced False. m_ReceivedRptCallback then lets the polling loop exit.
                        If SetPackageDataResult.FileID = Me.FILEID_LAST Then
                            If SetPackageDataResult.ResultInfo.Result = bt.psa.v4.Utility.Message.CResultInfo.ResultEnum.Success Then
                                m_PackageWriteResult = m_PackageWriteResult And Status
                            Else
                                m_PackageWriteResult = False
                            End If
                            Me.m_ReceivedRptCallback = True
                        Else

                            ' Intermediate reports AND their status into the overall result, so
                            ' one failed item group makes the whole package write return False.
                            Dim ErrorLevel As String
                            If SetPackageDataResult.ResultInfo.Result = bt.psa.v4.Utility.Message.CResultInfo.ResultEnum.Success Then
                                ErrorLevel = "I"
                                Status = True
                            Else
                                ErrorLevel = "E"
                                Status = False
                            End If


                            m_PackageWriteResult = m_PackageWriteResult And Status

                            'select require item
                            Select Case SetPackageDataResult.RequestItem
                                Case bt.psa.v4.Utility.Message.CDevRptSetPackageDataResult.RequestItemEnum.Abbr
                                    Me.log("SetPackageDataResult", Status, GetMessageResource("Abbr"))
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("Abbr")))
                                    If SetPackageDataResult.ResultInfo.SetErrorList Is Nothing Then
                                        ErrorCount = 0
                                    Else
                                        ErrorCount = SetPackageDataResult.ResultInfo.SetErrorList.Length()
                                        For Each SetErrorInfo As bt.psa.v4.Utility.Message.CSetErrorInfo In SetPackageDataResult.ResultInfo.SetErrorList
                                            rptlog(String.Format(MyBase.GetMessageResource("RegistAbbr") & "({1})", SetErrorInfo.ID, SetErrorInfo.SetErrorCode), False)
                                        Next
                                    End If
                                    ' Executed count = target count minus reported errors; for
                                    ' example, 120 abbreviations targeted with 3 errors → 117.
                                    Me.m_nAbbrExecutedCount = Me.m_nAbbrTargetCount - ErrorCount
                                ' AbbrSmime, BiometricAuthData, CardAuthData and ProgramSmime
                                ' reports only log and raise status; they update no counter.
                                Case bt.psa.v4.Utility.Message.CDevRptSetPackageDataResult.RequestItemEnum.AbbrSmime
                                    Me.log("SetPackageDataResult", Status, GetMessageResource("AbbrSmime"))
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("AbbrSmime")))
                                    If SetPackageDataResult.ResultInfo.SetErrorList Is Nothing Then
                                        ErrorCount = 0
                                    Else
                                        ErrorCount = SetPackageDataResult.ResultInfo.SetErrorList.Length()
                                        For Each SetErrorInfo As bt.psa.v4.Utility.Message.CSetErrorInfo In SetPackageDataResult.ResultInfo.SetErrorList
                                            rptlog(String.Format(MyBase.GetMessageResource("WriteAbbrSmime") & "({1})", SetErrorInfo.ID, SetErrorInfo.SetErrorCode), False)
                                        Next
                                    End If

                                    '<2.9.4> <リニューアルTMS未提供バグ> SWDCV-1
                                Case bt.psa.v4.Utility.Message.CDevRptSetPackageDataResult.RequestItemEnum.BiometricAuthData
                                    Me.log("SetPackageDataResult", Status, CSdkSequence.GetMessageResource("UserAuthData"))
                                    RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetPackageDataResult"), CSdkSequence.GetMessageResource("UserAuthData")))
                                    If SetPackageDataResult.ResultInfo.SetErrorList Is Nothing Then
                                        ErrorCount = 0
                                    Else
                                        ErrorCount = SetPackageDataResult.ResultInfo.SetErrorList.Length()
                                        For Each SetErrorInfo As bt.psa.v4.Utility.Message.CSetErrorInfo In SetPackageDataResult.ResultInfo.SetErrorList
                                            rptlog(String.Format(CSdkSequence.GetMessageResource("SetUserAuthData") & "({1})", SetErrorInfo.ID, SetErrorInfo.SetErrorCode), False)
                                        Next
                                    End If
                                    '<2.9.4> <リニューアルTMS未提供バグ> SWDCV-1
                                Case bt.psa.v4.Utility.Message.CDevRptSetPackageDataResult.RequestItemEnum.CardAuthData
                                    Me.log("SetPackageDataResult", Status, CSdkSequence.GetMessageResource("UserAuthData"))
                                    RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetPackageDataResult"), CSdkSequence.GetMessageResource("UserAuthData")))
                                    If SetPackageDataResult.ResultInfo.SetErrorList Is Nothing Then
                                        ErrorCount = 0
                                    Else
                                        ErrorCount = SetPackageDataResult.ResultInfo.SetErrorList.Length()
                                        For Each SetErrorInfo As bt.psa.v4.Utility.Message.CSetErrorInfo In SetPackageDataResult.ResultInfo.SetErrorList
                                            rptlog(String.Format(CSdkSequence.GetMessageResource("SetUserAuthData") & "({1})", SetErrorInfo.ID, SetErrorInfo.SetErrorCode), False)
                                        Next
                                    End If
                                Case bt.psa.v4.Utility.Message.CDevRptSetPackageDataResult.RequestItemEnum.GroupAbbr
                                    Me.log("SetPackageDataResult", Status, GetMessageResource("GroupAbbr"))
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("GroupAbbr")))
                                    If SetPackageDataResult.ResultInfo.SetErrorList Is Nothing Then
                                        ErrorCount = 0
                                    Else
                                        ErrorCount = SetPackageDataResult.ResultInfo.SetErrorList.Length()
                                        For Each SetErrorInfo As bt.psa.v4.Utility.Message.CSetErrorInfo In SetPackageDataResult.ResultInfo.SetErrorList
                                            rptlog(String.Format(MyBase.GetMessageResource("RegistGroupAbbr") & "({1})", SetErrorInfo.ID, SetErrorInfo.SetErrorCode), False)
                                        Next
                                    End If
                                    Me.m_nGroupAbbrExecutedCount = Me.m_nGroupAbbrTargetCount - ErrorCount
                                Case bt.psa.v4.Utility.Message.CDevRptSetPackageDataResult.RequestItemEnum.ProgramKey
                                    Me.log("SetPackageDataResult", Status, GetMessageResource("ProgramKey"))
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("ProgramKey")))
                                    If SetPackageDataResult.ResultInfo.SetErrorList Is Nothing Then
                                        ErrorCount = 0
                                    Else
                                        ErrorCount = SetPackageDataResult.ResultInfo.SetErrorList.Length()
                                        For Each SetErrorInfo As bt.psa.v4.Utility.Message.CSetErrorInfo In SetPackageDataResult.ResultInfo.SetErrorList
                                            rptlog(String.Format(MyBase.GetMessageResource("RegistProgramKey") & "({1})", SetErrorInfo.ID, SetErrorInfo.SetErrorCode), False)
                                        Next
                                    End If
                                    Me.m_nProgramKeyExecutedCount = Me.m_nProgramKeyTargetCount - ErrorCount
                                Case bt.psa.v4.Utility.Message.CDevRptSetPackageDataResult.RequestItemEnum.ProgramSmime
                                    Me.log("SetPackageDataResult", Status, GetMessageResource("ProgramKeySmime"))
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("ProgramKeySmime")))
                                    If SetPackageDataResult.ResultInfo.SetErrorList Is Nothing Then
                                        ErrorCount = 0
                                    Else
                                        ErrorCount = SetPackageDataResult.ResultInfo.SetErrorList.Length()
                                        For Each SetErrorInfo As bt.psa.v4.Utility.Message.CSetErrorInfo In SetPackageDataResult.ResultInfo.SetErrorList
                                            rptlog(String.Format(MyBase.GetMessageResource("WriteProgramKeySmime") & "({1})", SetErrorInfo.ID, SetErrorInfo.SetErrorCode), False)
                                        Next
                                    End If

                                Case bt.psa.v4.Utility.Message.CDevRptSetPackageDataResult.RequestItemEnum.Track
                                    Me.log("SetPackageDataResult", Status, GetMessageResource("TrackSetting"))
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("TrackSetting")))
                                    If SetPackageDataResult.ResultInfo.SetErrorList Is Nothing Then
                                        ErrorCount = 0
                                    Else
                                        ErrorCount = SetPackageDataResult.ResultInfo.SetErrorList.Length()
                                        For Each SetErrorInfo As bt.psa.v4.Utility.Message.CSetErrorInfo In SetPackageDataResult.ResultInfo.SetErrorList
                                            rptlog(String.Format(MyBase.GetMessageResource("RegistTrackSetting") & "({1})", SetErrorInfo.ID, SetErrorInfo.SetErrorCode), False)
                                        Next
                                    End If
                                    Me.m_nTrackExecutedCount = Me.m_nTrackTargetCount - ErrorCount
                                Case bt.psa.v4.Utility.Message.CDevRptSetPackageDataResult.RequestItemEnum.UserAuth
                                    Me.log("SetPackageDataResult", Status, GetMessageResource("UserSetting"))
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("UserSetting")))
                                    If SetPackageDataResult.ResultInfo.SetErrorList Is Nothing Then
                                        ErrorCount = 0
                                    Else
                                        ErrorCount = SetPackageDataResult.ResultInfo.SetErrorList.Length()
                                        For Each SetErrorInfo As bt.psa.v4.Utility.Message.CSetErrorInfo In SetPackageDataResult.ResultInfo.SetErrorList
                                            rptlog(String.Format(MyBase.GetMessageResource("RegistUserAuthSetting") & "({1})", SetErrorInfo.ID, SetErrorInfo.SetErrorCode), False)
                                        Next
                                    End If
                                    Me.m_nUserExecutedCount = Me.m_nUserTargetCount - ErrorCount
                                Case bt.psa.v4.Utility.Message.CDevRptSetPackageDataResult.RequestItemEnum.Photo
                                    Me.log("SetPackageDataResult", Status, GetMessageResource("Photo"))
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("Photo")))
                                    If SetPackageDataResult.ResultInfo.SetErrorList Is Nothing Then
                                        ErrorCount = 0
                                    Else
                                        ErrorCount = SetPackageDataResult.ResultInfo.SetErrorList.Length()
                                        For Each SetErrorInfo As bt.psa.v4.Utility.Message.CSetErrorInfo In SetPackageDataResult.ResultInfo.SetErrorList
                                            rptlog(String.Format(MyBase.GetMessageResource("RegistAbbr") & "({1})", SetErrorInfo.ID, SetErrorInfo.SetErrorCode), False)
                                        Next
                                    End If
                                    '2.5.0 add error count to progress bar
                                    Me.m_nAbbrTargetCount = Me.m_nAbbrTargetCount - ErrorCount
                                Case bt.psa.v4.Utility.Message.CDevRptSetPackageDataResult.RequestItemEnum.UserBox
                                    Me.log("SetPackageDataResult", Status, GetMessageResource("UserBox"))
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("UserBox")))
                                    If SetPackageDataResult.ResultInfo.SetErrorList Is Nothing Then
                                        ErrorCount = 0
                                    Else
                                        ErrorCount = SetPackageDataResult.ResultInfo.SetErrorList.Length()
                                        For Each SetErrorInfo As bt.psa.v4.Utility.Message.CSetErrorInfo In SetPackageDataResult.ResultInfo.SetErrorList
                                            rptlog(String.Format(MyBase.GetMessageResource("CreatePrivateBox") & "({1})", SetErrorInfo.ID, SetErrorInfo.SetErrorCode), False)
                                        Next
                                    End If
                                    ' User box errors are subtracted from the abbreviation target
                                    ' count, in the same way as photo errors.
                                    Me.m_nAbbrTargetCount = Me.m_nAbbrTargetCount - ErrorCount

                            End Select

                        End If

                    ElseIf e.OpenAPIMsgName.Equals("DevRptSetPackageDataStatus") Then
                        Try

                            Dim tempHashTable As Hashtable
                            Dim statusHashTable As Hashtable

                            SetPackageDataStatus = bt.psa.v4.Utility.CMessageUtility.SetDevRptSetPackageDataStatus(e.OpenAPIMessage.OuterXml, Me.m_MessageNamespace)
                            ' Status reports are matched by FileID to the table registered for
                            ' that file. The first message key found, in this ElseIf order,
                            ' selects the resource, and CurrentID is looked up in the inner table
                            ' to name the item being processed.
                            If SetPackageDataStatus IsNot Nothing AndAlso Me.m_HashTableFileID.ContainsKey(SetPackageDataStatus.FileID) Then

                                tempHashTable = CType(Me.m_HashTableFileID(SetPackageDataStatus.FileID), Hashtable)

                                'status event
                                If tempHashTable.ContainsKey("DeleteTrackMsg") Then
                                    statusHashTable = CType(tempHashTable("DeleteTrackMsg"), Hashtable)
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("DeleteTrackStatusMsg"), statusHashTable(SetPackageDataStatus.CurrentID).ToString))
                                ElseIf tempHashTable.ContainsKey("SetTrackSettingAppendMsg") Then
                                    statusHashTable = CType(tempHashTable("SetTrackSettingAppendMsg"), Hashtable)
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("SetTrackStatusMsg"), statusHashTable(SetPackageDataStatus.CurrentID).ToString))
                                ElseIf tempHashTable.ContainsKey("DeleteUserAuthSettingMsg") Then
                                    statusHashTable = CType(tempHashTable("DeleteUserAuthSettingMsg"), Hashtable)
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("DeleteUserStatusMsg"), statusHashTable(SetPackageDataStatus.CurrentID).ToString))
                                ElseIf tempHashTable.ContainsKey("RegistUserAuthSettingMsg") Then
                                    statusHashTable = CType(tempHashTable("RegistUserAuthSettingMsg"), Hashtable)
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("SetUserStatusMsg"), statusHashTable(SetPackageDataStatus.CurrentID).ToString))
                                ElseIf tempHashTable.ContainsKey("CreateUserBoxMsg") Then
                                    statusHashTable = CType(tempHashTable("CreateUserBoxMsg"), Hashtable)
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("CreateUserBoxStatusMsg"), statusHashTable(SetPackageDataStatus.CurrentID).ToString))
                                    'v2.1.3追加（4-58531）
                                ElseIf tempHashTable.ContainsKey("SetUserAuthDataMsg") Then
                                    statusHashTable = CType(tempHashTable("SetUserAuthDataMsg"), Hashtable)
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("SetUserAuthDataStatusMsg"), statusHashTable(SetPackageDataStatus.CurrentID).ToString))
                                ElseIf tempHashTable.ContainsKey("DeleteUserAuthDataMsg") Then
                                    statusHashTable = CType(tempHashTable("DeleteUserAuthDataMsg"), Hashtable)
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("DeleteUserAuthDataStatusMsg"), statusHashTable(SetPackageDataStatus.CurrentID).ToString))
                                ElseIf tempHashTable.ContainsKey("SetSMimeMsg") Then
                                    statusHashTable = CType(tempHashTable("SetSMimeMsg"), Hashtable)
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("SetSMimeStatusMsg"), statusHashTable(SetPackageDataStatus.CurrentID).ToString))
                                ElseIf tempHashTable.ContainsKey("DeleteSMimeMsg") Then
                                    statusHashTable = CType(tempHashTable("DeleteSMimeMsg"), Hashtable)
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("DeleteSMimeStatusMsg"), statusHashTable(SetPackageDataStatus.CurrentID).ToString))
                                ElseIf tempHashTable.ContainsKey("SetPhotoDataMsg") Then
                                    statusHashTable = CType(tempHashTable("SetPhotoDataMsg"), Hashtable)
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("SetPhotoDataStatusMsg"), statusHashTable(SetPackageDataStatus.CurrentID).ToString))
                                ElseIf tempHashTable.ContainsKey("SetAbbrMsg") Then
                                    statusHashTable = CType(tempHashTable("SetAbbrMsg"), Hashtable)
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("SetAbbrStatusMsg"), statusHashTable(SetPackageDataStatus.CurrentID).ToString))
                                ElseIf tempHashTable.ContainsKey("DeleteAbbrMsg") Then
                                    statusHashTable = CType(tempHashTable("DeleteAbbrMsg"), Hashtable)
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("DeleteAbbrStatusMsg"), statusHashTable(SetPackageDataStatus.CurrentID).ToString))
                                ElseIf tempHashTable.ContainsKey("SetGroupAbbrMsg") Then
                                    statusHashTable = CType(tempHashTable("SetGroupAbbrMsg"), Hashtable)
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("SetGroupAbbrStatusMsg"), statusHashTable(SetPackageDataStatus.CurrentID).ToString))
                                ElseIf tempHashTable.ContainsKey("DeleteGroupAbbrMsg") Then
                                    statusHashTable = CType(tempHashTable("DeleteGroupAbbrMsg"), Hashtable)
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("DeleteGroupAbbrStatusMsg"), statusHashTable(SetPackageDataStatus.CurrentID).ToString))
                                ElseIf tempHashTable.ContainsKey("DeleteProgramKeyMsg") Then
                                    statusHashTable = CType(tempHashTable("DeleteProgramKeyMsg"), Hashtable)
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("DeleteProgramKeyStatusMsg"), statusHashTable(SetPackageDataStatus.CurrentID).ToString))
                                ElseIf tempHashTable.ContainsKey("SetProgramKeyMsg") Then
                                    statusHashTable = CType(tempHashTable("SetProgramKeyMsg"), Hashtable)
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("SetProgramKeyStatusMsg"), statusHashTable(SetPackageDataStatus.CurrentID).ToString))
                                End If
                            End If

                        Catch ex As Exception

                        End Try

                        ' Reset after every status report, even one that could not be parsed, so
                        ' ongoing activity keeps the polling loop from timing out.
                        Me.m_CountDownValue = 50
                    End If
                End If
            Catch ex As Exception

            End Try
        End Sub

        '20130905 add package write
        Protected Function WriteAddressDataByPackage(ByVal oRegistAbbrList As DataObjectV54.Device.Address.CAbbrCollection, ByVal oRegistProgramList As DataObjectV54.Device.Address.CProgramKeyCollection) As Boolean
            ' Queues all address changes as package steps, starts them with WriteStartByPackage
            ' and waits for the device's reports. m_HashTableFileID is replaced first, so the
            ' callback's FileID lookups only see entries from this run.
            Dim devInfo As OpenAPISDK.BaseLayer.DataModels.DeviceNetDescription = Nothing

            Try

                '3.1.0 対応（CassetteNo削除対応不具合)移動開始
                Me.m_HashTableFileID = New Hashtable

                Dim lst_AbbrAddSmime As DataObjectV54.Device.Address.Parameter.CSMimeSettingList = Nothing
                Dim lst_AbbrDeleteSmime As DataObjectV54.Device.Address.Parameter.CSMimeSettingList = Nothing
                Dim lst_PgrAddSmime As DataObjectV54.Device.Address.Parameter.CSMimeSettingList = Nothing
                Dim lst_PgrDeleteSmime As DataObjectV54.Device.Address.Parameter.CSMimeSettingList = Nothing

                getSetAbbrSmimeListForPackage(oRegistAbbrList, lst_AbbrAddSmime, lst_AbbrDeleteSmime)
                getSetProgramSmimeListForPackage(oRegistProgramList, lst_PgrAddSmime, lst_PgrDeleteSmime)
                '3.1.0 対応（CassetteNo削除対応不具合)移動終了

                '4.1.1 CardAuth対応
                Me.updateForVersion()

                ' By this point updateForVersion has adapted the address entries in DeviceData for
                ' m_OapVersion; m_FileID restarts at 0 for the new package.
                m_FileID = 0

                ' devInfo identifies the device whose reports the callbacks accept; Finally needs
                ' it again to remove the same registrations.
                devInfo = New OpenAPISDK.BaseLayer.DataModels.DeviceNetDescription
                devInfo.IPAddress = CSdkSequence.toIpAddress(m_DeviceManagementInfo.HostAddress)
                Me.m_ReceivedRptCallback = False
                Me.m_DevReqManager = OpenAPISDK.BaseLayer.DevRequest.DevReqManagerFactory.CreateInstance
                ' 10 * 60 * 1000 ms = 600,000 ms, which is a ten-minute callback timeout.
                m_DevReqManager.SetCallBackTimeout(10 * 60 * 1000)

                ' SSL use follows m_Req.UseSSL and selects the matching callback port.
                ' m_CurrentCallbackPort is kept so that Finally unregisters on the same port.
                If Me.m_Req.UseSSL Then
                    Me.m_DevReqManager.IsSSL = True
                    Me.m_CurrentCallbackPort = Me.m_CallBackPortSsl
                Else
                    Me.m_DevReqManager.IsSSL = False
                    Me.m_CurrentCallbackPort = Me.m_CallBackPort
                End If

                ' The certificate file path is the local application data folder, then the fixed
                ' subfolders in strKey, then \Systemdata\Data\ and the file name.
                Dim strKey As String = System.IO.Path.DirectorySeparatorChar & "DRADEVIO" & System.IO.Path.DirectorySeparatorChar & "PSDA"
                Dim locationOfMyDataModule As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.LocalApplicationData)
                locationOfMyDataModule = locationOfMyDataModule & strKey
                Me.m_DevReqManager.CertificateFile = String.Format("{0}\Systemdata\Data\syoumei.p12", locationOfMyDataModule)
                ' Both report handlers are registered before any step is queued or started, so
                ' reports sent after WriteStartByPackage reach DevRptCallBack.
                m_DevReqManager.AddDevReqCallback("DevRptSetPackageDataStatus", New OpenAPISDK.BaseLayer.DevRequest.DevRptHandler(AddressOf Me.DevRptCallBack), devInfo, Me.m_CurrentCallbackPort)
                m_DevReqManager.AddDevReqCallback("DevRptSetPackageDataResult", New OpenAPISDK.BaseLayer.DevRequest.DevRptHandler(AddressOf Me.DevRptCallBack), devInfo, Me.m_CurrentCallbackPort)

                '******add abbr data********************************************************************************
                If Not Me.DeleteProgramKeySmimeByPackage(lst_PgrDeleteSmime) Then
                    Me.LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
                    Return False
                End If

                If Not Me.DeleteAbbrSmimeByPackage(lst_AbbrDeleteSmime) Then
                    Me.LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
                    Return False
                End If
                If Not Me.DeleteProgramKeyByPackage(Me.m_nProgramKeyExecutedCount, 0) Then
                    Me.LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
                    Return False
                End If

                If Not Me.DeleteGroupAbbrByPackage(Me.m_nGroupAbbrExecutedCount, 0) Then
                    Me.LastError = ESDKLIBERROR.DELETE_GROUP_ABBR
                    Return False
                End If

                If Not Me.DeleteAbbrByPackage(Me.m_nAbbrExecutedCount, 0) Then
                    Me.LastError = ESDKLIBERROR.DELETE_ABBR
                    Return False
                End If

                If Not Me.WriteAbbrByPackage(Me.m_nAbbrExecutedCount, oRegistAbbrList, 0) Then
                    Me.LastError = ESDKLIBERROR.REGIST_ABBR
                    Return False
                End If
                If Not Me.WriteAbbrPhotoDataByPackage() Then
                    Me.LastError = ESDKLIBERROR.REGIST_ABBR
                    Return False
                End If

                If Not Me.WriteGroupAbbrByPackage() Then
                    Me.LastError = ESDKLIBERROR.REGIST_GROUPABBR
                    Return False
                End If

                If Not Me.WriteProgramKeyByPackage(oRegistProgramList) Then
                    Me.LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                    Return False
                End If
                '2.0.0
                'TempSmI5 Smime管理を個別登録削除管理へ変更
                If Not Me.WriteAbbrSmimeByPackage(lst_AbbrAddSmime) Then
                    Me.LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                    Return False
                End If

                If Not Me.WriteProgramKeySmimeByPackage(lst_PgrAddSmime) Then
                    Me.LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                    Return False
                End If


                ' The result starts True and is lowered only by DevRptCallBack or by the
                ' countdown.
                Me.m_PackageWriteResult = True

                Me.WriteStartByPackage()

                Dim overCount As Integer
                ' At most 7200 polls of 3 seconds (about 6 hours). The countdown of 50 ends the
                ' wait sooner unless status reports keep resetting it.
                overCount = 7200
                Me.m_CountDownValue = 50
                For i As Integer = 1 To overCount
                    ' The final-report flag is checked before each sleep, so the loop exits at
                    ' most one 3-second poll after DevRptCallBack sets it.
                    If Me.m_ReceivedRptCallback Then
                        Exit For
                    Else
                        ' call back counter
                        RaiseProgressEvent(Me.m_ProgressValue)
                        ' When the countdown reaches zero the package write did not finish, so
                        ' the method returns False.
                        Me.m_CountDownValue = Me.m_CountDownValue - 1
                        If Me.m_CountDownValue <= 0 Then
                            Me.m_PackageWriteResult = False
                            Exit For
                        End If
                        System.Threading.Thread.Sleep(3 * 1000)

                    End If
                Next

                ' True only if the final report arrived, no report failed and the countdown never
                ' ran out.
                Return Me.m_PackageWriteResult


            Catch ex As Exception
                Return False
            Finally

                ' Callbacks are removed with the same devInfo and port they were added with.
                ' Errors during removal are ignored, and the manager reference is always cleared.
                Try
                    If Not (Me.m_DevReqManager Is Nothing) Then
                        Try
                            Me.m_DevReqManager.DelDevReqCallback("DevRptSetPackageDataStatus", devInfo, Me.m_CurrentCallbackPort)
                            Me.m_DevReqManager.DelDevReqCallback("DevRptSetPackageDataResult", devInfo, Me.m_CurrentCallbackPort)
                        Catch ex As Exception
                        End Try
                    End If
                Catch ex As Exception

                End Try
                Me.m_DevReqManager = Nothing
            End Try
        End Function

        '4.1.1 CardAuth対応
        Private Sub updateForVersion()
            ' Adapts the edited address data in DeviceData for m_OapVersion before a package
            ' write. Abbreviations are converted first and the fax ones collected; then groups,
            ' which receive the abbreviation collection; then program keys, which receive both fax
            ' lists.
            Dim wdchk As Boolean = True
            Dim FaxResolutionCapability As Boolean
            ' Unless the IFAX maximum is UltraSuperFine, every Ifax-mode abbreviation and program
            ' key gets Resol600_600 set to "false".
            If "UltraSuperFine".Equals(Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Ifax.MaxResolutionSetting) Then
                FaxResolutionCapability = True
            End If
            Dim faxList As New Specialized.StringCollection
            Dim faxGroupList As New Specialized.StringCollection
            For Each nextInfo As DataObjectV54.Device.Address.CAbbr In Me.m_targetDevice.DeviceData.Address.AbbrCollection
                bt.psa.v4.Utility.CVersionConvertUtility.UpdateAbbr(nextInfo, Me.m_OapVersion)
                If bt.psa.v4.Utility.CVersionConvertUtility.IsFaxAddress(nextInfo) Then
                    ' Numbers are normalised through Convert.ToInt32, so "007" is stored as "7".
                    faxList.Add(Convert.ToInt32(nextInfo.AbbrNo).ToString)
                End If
                If Not FaxResolutionCapability AndAlso "Ifax".Equals(nextInfo.SendConfiguration.AddressInfo.SendMode) Then
                    nextInfo.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600 = "false"
                End If
            Next

            bt.psa.v4.Utility.CVersionConvertUtility.UpdateGroup(Me.m_targetDevice.DeviceData.Address.GroupAbbrCollection, Me.m_targetDevice.DeviceData.Address.AbbrCollection, Me.m_OapVersion)

            For Each nextInfo As DataObjectV54.Device.Address.CGroupAbbr In Me.m_targetDevice.DeviceData.Address.GroupAbbrCollection
                ' Groups whose SendGroup is "Fax" are collected with the same normalisation.
                If nextInfo.SendGroup = "Fax" Then
                    faxGroupList.Add(Convert.ToInt32(nextInfo.GroupAbbrNo).ToString)
                End If
            Next

            For Each nextInfo As DataObjectV54.Device.Address.CProgramKey In Me.m_targetDevice.DeviceData.Address.ProgramKeyCollection
                bt.psa.v4.Utility.CVersionConvertUtility.UpdateProgramKey(nextInfo, faxList, faxGroupList, Me.m_OapVersion, wdchk)
                If Not FaxResolutionCapability AndAlso "Ifax".Equals(nextInfo.SendConfiguration.AddressInfo.SendMode) Then
                    nextInfo.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600 = "false"
                End If
            Next

        End Sub


        '20130919 add package write
        Protected Function WriteAuthDataByPackage(ByVal bolIsBioMetric As Boolean, ByVal bolIsIcCard As Boolean) As Boolean
            ' Package counterpart of WriteAuthData with the same conflict checks. It registers its
            ' own report callbacks, queues track, user and auth data steps, and waits for
            ' completion; only after that does it clear counters and write the operation level.
            ' The two local counters start at 0 and are passed to the delete and write steps of
            ' their kind.
            Dim trackExecutedCount As Integer
            Dim userExecutedCount As Integer

            If Not Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.Equals(Me.m_targetDevice.DeviceDataB01.Authentication.AuthSetting) Then
                Me.LastError = ESDKLIBERROR.CONFLICT_AUTHDATA
                Return False
            End If

            '' ------------------------------------------------------------
            '< 3.0.0>機能間の整合性をチェックする処理
            '' ------------------------------------------------------------
            '+ <3.0.0> <7-99014>シンプル設定が無効の場合にのみ機能間の整合性をチェックする処理
            'v2.9.0 <要求仕様 No.53>
            If (Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode <> DataObjectV54.Device.UserAuth.CAuthSetting.EAuthModeSimple.None OrElse _
                Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleTrackMode <> DataObjectV54.Device.UserAuth.CAuthSetting.ETrackModeSimple.None) Then
                'v2.11.0(4-99099) FreeModeから書き込まれた設定と一致している場合に書き込めないため上記にてB01と比較した
                If Not Me.m_targetDevice.DeviceData.Authentication.AuthSetting.IsSameAuthModeForDetailWrite(Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting) Then
                    Me.LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                    Return False
                End If
            End If
            '- <3.0.0>機能間の整合性をチェックする処理

            Dim bolIsLocalDevice As Boolean = True
            If Me.m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                bolIsLocalDevice = False
            End If

            'add ic card User request 20141013
            'register cardauth
            Dim icCardnUserListRegist As DataObjectV54.Device.UserAuth.CUserInfoCollection = Nothing
            Dim icCardnUserListDelete As DataObjectV54.Device.UserAuth.CUserInfoCollection = Nothing
            Dim bioListRegist As DataObjectV54.Device.UserAuth.CUserInfoCollection = Nothing
            Dim bioListDelete As DataObjectV54.Device.UserAuth.CUserInfoCollection = Nothing

            Dim myUserListRegist As DataObjectV54.Device.UserAuth.CUserInfoCollection
            Dim UserSettingRegist As DataObjectV54.Device.UserAuth.CUserInfo
            Dim myTrackListRegist As DataObjectV54.Device.UserAuth.CTrackInfoCollection
            Dim myUserListAppend As DataObjectV54.Device.UserAuth.CUserInfoCollection
            Dim myUserListDelete As DataObjectV54.Device.UserAuth.CUserInfoCollection
            Dim myTrackListDelete As DataObjectV54.Device.UserAuth.CTrackInfoCollection
            Dim myUserBoxList As DataObjectV54.Device.Box.CUserBoxList
            Dim bolIsExecuteTimeOver As Boolean = False
            Dim devInfo As OpenAPISDK.BaseLayer.DataModels.DeviceNetDescription = Nothing

            Try

                ' Per-run state is reset before the callbacks are registered: the file ID, the
                ' FileID table and the final-report flag.
                Me.m_FileID = 0
                Me.m_HashTableFileID = New Hashtable()
                devInfo = New OpenAPISDK.BaseLayer.DataModels.DeviceNetDescription
                devInfo.IPAddress = CSdkSequence.toIpAddress(m_DeviceManagementInfo.HostAddress)
                Me.m_ReceivedRptCallback = False
                Me.m_DevReqManager = OpenAPISDK.BaseLayer.DevRequest.DevReqManagerFactory.CreateInstance
                m_DevReqManager.SetCallBackTimeout(10 * 60 * 1000)
                If Me.m_Req.UseSSL Then
                    Me.m_DevReqManager.IsSSL = True
                    Me.m_CurrentCallbackPort = Me.m_CallBackPortSsl
                Else
                    Me.m_DevReqManager.IsSSL = False
                    Me.m_CurrentCallbackPort = Me.m_CallBackPort
                End If

                Dim strKey As String = System.IO.Path.DirectorySeparatorChar & "DRADEVIO" & System.IO.Path.DirectorySeparatorChar & "PSDA"
                Dim locationOfMyDataModule As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.LocalApplicationData)
                locationOfMyDataModule = locationOfMyDataModule & strKey
                Me.m_DevReqManager.CertificateFile = String.Format("{0}\Systemdata\Data\syoumei.p12", locationOfMyDataModule)

                m_DevReqManager.AddDevReqCallback("DevRptSetPackageDataStatus", New OpenAPISDK.BaseLayer.DevRequest.DevRptHandler(AddressOf Me.DevRptCallBack), devInfo, Me.m_CurrentCallbackPort)
                m_DevReqManager.AddDevReqCallback("DevRptSetPackageDataResult", New OpenAPISDK.BaseLayer.DevRequest.DevRptHandler(AddressOf Me.DevRptCallBack), devInfo, Me.m_CurrentCallbackPort)


                myUserListRegist = Converter.CAuthDataUtility.CreateRegistUserListForPackage(Me.m_targetDevice)

                'for ver2.x time optimize 
                UserSettingRegist = Converter.CAuthDataUtility.CreateRegistPublicUserSetting(Me.m_targetDevice)

                myTrackListRegist = Converter.CAuthDataUtility.CreateRegistTrackListForPackage(Me.m_targetDevice)

                myUserListAppend = Converter.CAuthDataUtility.CreateAppendUserList(Me.m_targetDevice)

                '<2.9.4> <不具合対応>
                If bolIsBioMetric Then
                    ' Here the biometric lists are built whenever the caller's biometric flag is
                    ' set; WriteAuthData sets that flag only from the device's auth method.
                    bioListRegist = Converter.CAuthDataUtility.CreateBiometricRegiserUserList_Au102(Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection, myUserListRegist)
                    bioListDelete = Converter.CAuthDataUtility.CreateBiometricDeleteUserList_Au102(Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection, myUserListRegist)
                End If
                If bolIsIcCard Then
                    'Create IC Card
                    icCardnUserListRegist = Converter.CAuthDataUtility.CreateIcCardRegiserUserList(Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection, myUserListRegist)
                    icCardnUserListDelete = Converter.CAuthDataUtility.CreateIcCardDeleteUserList(Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection, myUserListRegist)
                End If

                ' The register list is rebuilt without IC card data once the biometric and card
                ' lists have been derived from the full list.
                myUserListRegist.Clear()
                'add ic card User request 20141013
                myUserListRegist = Converter.CAuthDataUtility.CreateRegistUserListOmitIcCardForPackage(Me.m_targetDevice)

                myUserListDelete = Converter.CAuthDataUtility.CreateDeleteUserList(Me.m_targetDevice)

                myTrackListDelete = Converter.CAuthDataUtility.CreateDeleteTrackList(Me.m_targetDevice)

                '***** DeviceAuthentication ***********************************************************************************
                If Me.m_targetDevice.DeviceData.Authentication.AuthSetting.EditFlag = EEditFlag.Registered Then
                    If Not Me.WriteDevicePermanentSetting_Authentication() Then
                        Me.LastError = ESDKLIBERROR.SET_AUTHSETTING
                        Return False
                    End If
                End If
                Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting = Me.m_targetDevice.DeviceData.Authentication.AuthSetting.Copy

                '*** PublicUser ********************************************************************************************
                '20110329 temp orgの変更に対応するため他の処理を省く
                If isPublicOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    If Not WritePublicUser() Then
                        Me.LastError = ESDKLIBERROR.SET_AUTHSETTING
                        Return False
                    End If
                End If
                ' Queue order: track deletions; track writes (if track management is on); user
                ' deletions; user writes (if user auth is on); biometric or card auth data
                ' deletions and writes; then private boxes.
                If Not Me.DeleteTrackByPackage(myTrackListDelete, trackExecutedCount, 0) Then
                    Me.LastError = ESDKLIBERROR.DELETE_TRACK
                    'v2.0.0 クリアするのでない場合の障害を修正
                    Return False
                End If


                If isTrackManagementOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    If Not Me.WriteTrackByPackage(myTrackListRegist, trackExecutedCount, 0) Then
                        Me.LastError = ESDKLIBERROR.SET_TRACK
                        Return False
                    End If
                End If

                If Not DeleteUserByPackage(myUserListDelete, userExecutedCount, 0) Then
                    Me.LastError = ESDKLIBERROR.DELETE_USER
                    Return False
                End If

                If isUserAuthOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    If isTrackManagementOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                        updateLinkTrackID(myUserListRegist, Me.m_targetDevice.DeviceData.Authentication.TrackCollection)
                    End If

                    If Not Me.WriteUserByPackage(myUserListRegist, userExecutedCount, 0) Then
                        Me.LastError = ESDKLIBERROR.SET_USERAUTH
                        Return False
                    End If

                    ' assign exist auth number
                    If bolIsBioMetric Then
                        Converter.CAuthDataUtility.UpdateAuthNo(myUserListRegist, bioListRegist)
                    End If
                    If bolIsIcCard Then
                        Converter.CAuthDataUtility.UpdateAuthNo(myUserListRegist, icCardnUserListRegist)
                    End If

                    If bolIsBioMetric Then
                        If Not DeleteUserAuthDataByPackage(bioListDelete) Then
                            Me.LastError = ESDKLIBERROR.DELETE_USERAUTH_DATA
                            Return False
                        End If
                        If Not Me.WriteUserAuthDataByPackage(bioListRegist) Then
                            Me.LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If
                    End If
                    If bolIsIcCard Then
                        If Not DeleteUserAuthDataByPackage(icCardnUserListDelete) Then
                            Me.LastError = ESDKLIBERROR.DELETE_USERAUTH_DATA
                            Return False
                        End If
                        If Not Me.WriteUserAuthDataByPackage(icCardnUserListRegist) Then
                            Me.LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If
                    End If
                End If

                'v2.1.0#055プライベートボックスの生成元をコピー元とする
                If m_CreateUserBoxAuto AndAlso Not Me.m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                    'create list for create userbox
                    '6.10.0.0 プライベートボックス作成対象をコピー先で作成・登録されたユーザーとする
                    Dim myUserName As New ArrayList
                    myUserBoxList = Converter.CAuthDataUtility.CreateRegistBoxList(myUserListAppend, Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, myUserName)
                    If Not Me.CreateUserPrivateBoxByPackage(myUserBoxList, m_BoxNameToUserName) Then
                        Me.LastError = ESDKLIBERROR.CREATE_BOX_PRIVATE
                        Return False
                    End If
                End If

                ' Starts the queued package. The result begins True, and DevRptCallBack lowers it
                ' on any failed report.
                Me.m_PackageWriteResult = True

                Me.WriteStartByPackage()
                Dim overCount As Integer
                overCount = 7200

                Me.m_CountDownValue = 50

                For i As Integer = 1 To overCount
                    'add 20141106
                    If Me.m_ReceivedRptCallback Then
                        Exit For
                    Else
                        ' call back counter
                        RaiseProgressEvent(Me.m_ProgressValue)
                        Me.m_CountDownValue = Me.m_CountDownValue - 1
                        If Me.m_CountDownValue <= 0 Then
                            bolIsExecuteTimeOver = True
                            Exit For
                        End If

                        System.Threading.Thread.Sleep(3 * 1000)
                    End If
                Next
                ' A countdown timeout returns False directly, without clearing counters or writing
                ' the operation level.
                If bolIsExecuteTimeOver Then
                    Return False
                End If

                ' Counters are cleared directly, and only after the package has finished.
                If Me.isTrackManagementOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    If Not Me.ClearTrackCounter(myTrackListRegist) Then
                        Me.LastError = ESDKLIBERROR.SET_TRACK_COUNTER_CLEAR
                        Return False
                    End If
                End If

                If Me.isUserAuthOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    If Not Me.ClearUserCounter(myUserListRegist) Then
                        Me.LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER_CLEAR
                        Return False
                    End If
                End If

                '2.6.0 Write after Resume
                Me.IsModedOperation = isModifiedOperationLevel()
                If Me.IsModedOperation AndAlso Not Me.WriteOperationLevelSetting Then
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

            Finally
                myUserListRegist = Nothing
                UserSettingRegist = Nothing
                myTrackListRegist = Nothing
                myUserBoxList = Nothing
                bioListRegist = Nothing
                bioListDelete = Nothing
                icCardnUserListRegist = Nothing
                icCardnUserListDelete = Nothing
                myUserListDelete = Nothing
                myTrackListDelete = Nothing
                myUserListAppend = Nothing

                RaiseEvent NextDevice("")
                Try
                    If Not (Me.m_DevReqManager Is Nothing) Then
                        Try
                            Me.m_DevReqManager.DelDevReqCallback("DevRptSetPackageDataStatus", devInfo, Me.m_CurrentCallbackPort)
                            Me.m_DevReqManager.DelDevReqCallback("DevRptSetPackageDataResult", devInfo, Me.m_CurrentCallbackPort)
                        Catch ex As Exception
                        End Try
                    End If
                Catch ex As Exception

                End Try
                Me.m_DevReqManager = Nothing
            End Try

            ' Returns the callback-driven result, which is False if any report failed even though
            ' the wait ended normally.
            Return Me.m_PackageWriteResult
        End Function

        ''' <summary>
        ''' Defaults to E_Public; only the write-only property below changes it.
        ''' </summary>
        Private myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public
        Public WriteOnly Property BoxDeleteOption() As EUserBoxDeleteOption
            Set(ByVal value As EUserBoxDeleteOption)
                Me.myBoxDeleteOption = value
            End Set
        End Property

        ''登録先件数
        Private m_nAbbrTargetCount As Integer = 0
        ''' <summary>
        ''' Target counts per item kind. DevRptCallBack subtracts reported errors from them to get
        ''' executed counts, and the photo and user box reports lower the abbreviation target
        ''' itself.
        ''' </summary>
        Private m_nGroupAbbrTargetCount As Integer = 0
        Private m_nProgramKeyTargetCount As Integer = 0
        Private m_nUserTargetCount As Integer = 0
        Private m_nUserAuthDataTargetCount As Integer = 0
        Private m_nTrackTargetCount As Integer = 0
        ''現在の削除件数
        Private m_nAbbrExecutedCount As Integer = 0
        ''' <summary>
        ''' Executed counts, passed to the package delete and write helpers and set by
        ''' DevRptCallBack to target minus errors; for example, 40 groups targeted with 2 errors →
        ''' 38.
        ''' </summary>
        Private m_nGroupAbbrExecutedCount As Integer = 0
        Private m_nProgramKeyExecutedCount As Integer = 0
        Private m_nUserExecutedCount As Integer = 0
        Private m_nUserAuthDataExecutedCount As Integer = 0
        Private m_nTrackExecutedCount As Integer = 0

    End Class

End Namespace
