' Writes an edited device model back to a device in one locked session. The session connects, logs
' in, takes the device lock and checks the audit log, then writes the admin, authentication and
' address sections and re-reads what the device holds. Execute drives WriteDeviceInfo and, on
' success, copies the re-read sections into a result device and saves a cache file. The
' authentication and address writes each choose between per-item requests and a package write. The
' package path registers report callbacks, starts the package and polls until DevRptCallBack sees
' the final report or a countdown runs out.
Imports System.Collections.Specialized

Imports DRADEVIO.BaseLayer.Common
Imports DRADEVIO.BaseLayer.Message
Imports DRADEVIO.BaseLayer.Message.Parameter
Imports DRADEVIO.OpenAPISDK.BaseLayer.Message
Imports DRADEVIO.OpenAPISDK.BaseLayer.DevRequest
Imports DRADEVIO.OpenAPISDK.BaseLayer.Option
Imports DRADEVIO.PsWorld.OpenApi.Utility
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement


Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.bt.psa.v4.DataObjectV515s
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Box
Imports DRADEVIO.bt.psa.v4.SdkLibV515s.Gui.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV515s.Logger
Imports DRADEVIO.bt.psa.v4.SdkLibV515s.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV515s.Converter


Namespace SdkLibV515s.ComSequence

    ''' <summary>
    ''' Works on three data sets of the target device. DeviceData holds the edits to write,
    ''' DeviceDataB02 is the set compared against after each Get call, and DeviceDataB01 is the
    ''' reference that the re-read authentication setting must still equal. When they disagree, the
    ''' write stops with a CONFLICT error instead of overwriting the device. Status text leaves
    ''' through NextDevice, progress leaves through NextProgress, and the end of a run is signalled
    ''' through TaskEnd.
    ''' </summary>
    Public Class CDetailInfoWriteSequence
        Inherits CSdkSequence
        Implements IComExecutable


        Public Event OnProgress(ByVal percentage As Integer)
        ''' <summary>
        ''' A copy of the target is taken at the start of Execute. After a successful write it
        ''' receives the re-read sections, and the Device property returns it. On failure it stays
        ''' the copy made before the write.
        ''' </summary>
        Private m_ResultDevice As CDevice
        ''' <summary>
        ''' Used only as the key handed to SaveToCacheFile after a successful run.
        ''' </summary>
        Private m_CryptoKey As String
        ''' <summary>
        ''' Set from isModifiedOperationLevel inside the authentication writes and read later by
        ''' WriteAddressData to tolerate configuration differences. It therefore stays False when
        ''' the authentication section is not written in this run, because the address write runs
        ''' after the authentication write.
        ''' </summary>
        Private IsModedOperation As Boolean = False

        ''' <summary>
        ''' Exists only while a package write runs. It is created, given the two report callbacks,
        ''' and set back to Nothing in that method's Finally block, whatever the outcome.
        ''' </summary>
        Private m_DevReqManager As DevReqManager
        ''' <summary>
        ''' Reset to False before each package write. DevRptCallBack sets it to True when the result
        ''' report for FILEID_LAST arrives, and the package wait loops exit as soon as they see it.
        ''' </summary>
        Private m_ReceivedRptCallback As Boolean = False  ' TUNE_20131030 IF詳細一括書込みロック対応
        ''' <summary>
        ''' Three numbers come from this value: the manager timeout of 600 × 1000 = 600000 ms, the
        ''' wait-loop limit of 600 × 12 = 7200 passes, and the countdown start of CInt(600 / 12.0) =
        ''' 50. With a 3 s sleep per pass, the countdown ends after about 50 × 3 = 150 s if no
        ''' status report arrives.
        ''' </summary>
        Private Const CALLBACK_TIMEOUT As Integer = 600 ' TUNE_20131031 コールバックタイムアウト

        ''' <summary>
        ''' Holds the return value of WriteDeviceInfo for the last Execute and is exposed through
        ''' ExecuteResult. It stays False if an exception escapes before the assignment.
        ''' </summary>
        Private m_ExecuteResult As Boolean
        ''' <summary>
        ''' Owns the error and yes/no message boxes shown for a full or near-full audit log. It is
        ''' disabled while a prompt waits, so it must be set before Execute when the device's log
        ''' can be near full.
        ''' </summary>
        Private m_Parent As Form
        Public Event PauseProgress As IComExecutable.PauseProgressEventHandler Implements IComExecutable.PauseProgress
        ''' <summary>
        ''' Raised from Execute's Finally block, so subscribers hear the end of the task even after
        ''' an exception.
        ''' </summary>
        Private Event TaskEnd As IComExecutable.TakEndEventHandler Implements IComExecutable.TakEnd
        Public Event NextProgress As IComExecutable.NextProgressEventHandler Implements IComExecutable.NextProgress

        ''' <summary>
        ''' Set to True just before a package is started, then ANDed with every result report in
        ''' DevRptCallBack. One failed report, or the countdown running out in the address path,
        ''' leaves it False.
        ''' </summary>
        Private m_PackageWriteResult As Boolean = False      ' TUNE_20131030 IF詳細一括書込みロック対応

        ''' <summary>
        ''' Shared by the wait loop and the callback. The wait loop subtracts one every 3 s.
        ''' DevRptCallBack puts it back to 50 on each status report, so the wait lasts as long as
        ''' the device keeps reporting.
        ''' </summary>
        Private m_CountDownValue As Integer                        ' TUNE_20141112
        ' TUNE_20141112 Package書込みのカウント変数
        Private m_nAbbrTargetCount As Integer = 0
        ''' <summary>
        ''' DevRptCallBack rewrites the executed counts as the target count minus the length of the
        ''' report's error list. For example, 40 targets with 2 reported errors gives 38. The
        ''' abbreviation, group and program-key executed counts are also passed into the package
        ''' delete and write calls.
        ''' </summary>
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
        ''' Starts as E_Public and changes only through the write-only BoxDeleteOption property.
        ''' </summary>
        Private myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public  ' TUNE_20180619 TUNE_20170718s

        ''' <summary>
        ''' Keeps the log and data folders in the base class and works on _TargetDevice.Copy()
        ''' rather than the caller's instance. The _CreateUserBoxAuto flag may later be switched off
        ''' in WriteDeviceInfo, depending on the device's security and HDD settings.
        ''' </summary>
        Public Sub New(ByVal _TargetDevice As CDevice, ByVal _LogFolder As String, ByVal _DataFolder As String, _
                       ByVal _CryptoKey As String, ByVal _CreateUserBoxAuto As Boolean, _
                       ByVal _BoxNameToUserName As Boolean)
            MyBase.New(_LogFolder, _DataFolder)
            m_CryptoKey = _CryptoKey
            m_targetDevice = _TargetDevice.Copy()
            m_CreateUserBoxAuto = _CreateUserBoxAuto
            m_BoxNameToUserName = _BoxNameToUserName
        End Sub

        ''' <summary>
        ''' Reports progress 10 before the write and 100 after it, and stores the Boolean returned
        ''' by WriteDeviceInfo. Any exception is swallowed here, so callers learn of failure only
        ''' through ExecuteResult and the error properties once TaskEnd fires.
        ''' </summary>
        Public Sub Execute() Implements IComExecutable.Execute
            Try
                Application.DoEvents()
                RaiseEvent NextProgress(10)
                If m_targetDevice Is Nothing Then
                    m_ExecuteResult = False
                End If
                ' The result copy is taken before the write. A failed run therefore leaves Device
                ' returning the data as it stood before the sequence touched the device.
                m_ResultDevice = m_targetDevice.Copy()

                m_ExecuteResult = WriteDeviceInfo(m_targetDevice, m_DeviceManagementInfo)

                RaiseEvent NextProgress(100)
                ' Sections are copied from the target into the result only on success. Admin info,
                ' admin setting and boxes are always copied. Authentication and address are copied
                ' only when their load config has DoLoad set. DeviceData is then replaced by a
                ' copy of DeviceDataB02, so the result's working set matches what was last
                ' re-read.
                If Me.m_ExecuteResult = True Then
                    m_ResultDevice.AdminDeviceInfo = Me.m_targetDevice.AdminDeviceInfo.Copy
                    m_ResultDevice.DeviceDataB02.DeviceAdminSetting = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy

                    If Me.isDoLoad(m_DeviceManagementInfo, CEnumDefine.EFunction.Authentication) Then
                        m_ResultDevice.DeviceDataB02.Authentication = Me.m_targetDevice.DeviceDataB02.Authentication.Copy()
                    End If
                    If Me.isDoLoad(m_DeviceManagementInfo, CEnumDefine.EFunction.Address) Then
                        m_ResultDevice.DeviceDataB02.Address = Me.m_targetDevice.DeviceDataB02.Address.Copy
                    End If
                    m_ResultDevice.DeviceDataB02.DeviceBox = Me.m_targetDevice.DeviceDataB02.DeviceBox.Copy

                    Me.m_ResultDevice.DeviceData = Me.m_targetDevice.DeviceDataB02.Copy

                    ' Saves the target device, not the result copy, into m_DataFolder with
                    ' m_CryptoKey. If saving throws, the outer Catch absorbs it, and
                    ' m_ExecuteResult keeps the True it already holds.
                    CLocalFileConctol.SaveToCacheFile(m_targetDevice, m_DataFolder, m_DeviceManagementInfo, m_CryptoKey)
                End If
            Catch ex As Exception

            Finally
                RaiseEvent TaskEnd()
            End Try
        End Sub

        '********************************************************
        ' FUNCTION_ID::ST-4.3.5
        '
        '********************************************************
        Public Function WriteDeviceInfo(ByVal _Device As CDevice, ByVal m_DeviceManagementInfo As CDeviceManagementInfo) As Boolean
            ' Replaces m_targetDevice with _Device and takes two snapshots: m_BeforeDeviceData
            ' from DeviceDataB01 and m_AfterDeviceData from DeviceData. The parameter named
            ' m_DeviceManagementInfo hides the field of the same name, which is why the Me. prefix
            ' is needed to store it.
            m_targetDevice = _Device
            m_BeforeDeviceData = m_targetDevice.DeviceDataB01.Copy()
            m_AfterDeviceData = m_targetDevice.DeviceData.Copy()
            ' LastError is reset so that the Catch block can tell whether a specific error was
            ' already recorded before an exception occurred.
            LastError = ESDKLIBERROR.NO_ERROR
            Me.m_DeviceManagementInfo = m_DeviceManagementInfo

            ' The order is: connect, log in, read admin data, take the device lock, check the
            ' audit log, write the admin, authentication and address sections, then re-read boxes.
            ' An exception is recorded as UNKNOWN, and the function then returns its default False.
            RaiseEvent NextProgress(20)
            ' These flags record how far setup got, so the Finally block undoes only what
            ' succeeded. The lock is released only if it was taken, and logout runs only after a
            ' successful login.
            Dim bConnectSuccess As Boolean = False
            Dim bLogInSuccess As Boolean = False
            Dim bGetDeviceLock As Boolean = False
            Try
                If Not Connect(m_DeviceManagementInfo) Then
                    LastError = ESDKLIBERROR.CONNECT
                    Return False
                End If
                bConnectSuccess = True

                If Not Login() Then
                    LastError = ESDKLIBERROR.LOGIN
                    Return False
                End If
                bLogInSuccess = True
                ' AFTER_LOGIN_WAIT is a pause in milliseconds applied after login and again after
                ' unlocking and after logout. A value of zero skips all three pauses.
                If Me.AFTER_LOGIN_WAIT <> 0 Then
                    System.Threading.Thread.Sleep(Me.AFTER_LOGIN_WAIT)
                End If

                ' A failure here returns False without setting LastError in this method, so the
                ' error code is whatever the called method left.
                If GetAdminDataCommon() = False Then
                    Return False
                End If

                ' Automatic private box creation is turned off when the password agreement setting
                ' is on or no HDD is installed. Both authentication write paths read
                ' m_CreateUserBoxAuto afterwards, so this override applies to them as well.
                If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.IsPasswordAgreement OrElse _
                Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled Then
                    m_CreateUserBoxAuto = False
                End If

                ' The lock is taken before any write or audit check. If it cannot be taken,
                ' DEVICE_LOCK is recorded and nothing has been written yet.
                If Not EnterDeviceLock() Then
                    LastError = ESDKLIBERROR.DEVICE_LOCK
                    Return False
                End If
                bGetDeviceLock = True

                Dim auditStatus As EAuditLogStatus

                ' Any failure to read the audit log status is reported as GET_SUPPORTFUNCTION, and
                ' the sequence stops before writing.
                If Not GetAuditLogStatus(auditStatus) Then
                    LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    Return False
                End If

                ' A full audit log blocks the write outright: an error box is shown over m_Parent
                ' and the run ends as USER_CANCEL.
                If auditStatus = EAuditLogStatus.Full Then
                    'ここへきてしまう。一度、Open実施後、Get対応機能()でエラーとなると、コンフリクトチェックＮＧ後(YES NO)の
                    '処理へ来てしまう(Deviceをclose後、再open)
                    Dim objMessage As New CMessageBox
                    progressResume()
                    CMessageBox.ShowError(m_Parent, "ERROR_LOG_FULL")
                    LastError = ESDKLIBERROR.USER_CANCEL
                    Return False
                End If

                ' A nearly full log asks the user. The progress display is paused and the parent
                ' form is disabled during the prompt. Answering No ends the run as USER_CANCEL,
                ' and answering Yes continues; either answer re-enables the form first.
                If auditStatus = EAuditLogStatus.NearFull Then
                    Dim objMessage As New CMessageBox
                    progressSuspend()
                    If CMessageBox.ShowYesNoWarning(m_Parent, "WARNING_LOG_NEARFULL") = Windows.Forms.DialogResult.No Then
                        progressResume()
                        LastError = ESDKLIBERROR.USER_CANCEL
                        Return False
                    End If
                    progressResume()
                End If

                RaiseEvent NextProgress(40)

                ' The admin settings are written and then re-read only when the AdminSetting
                ' function is selected in the management info. A failure in either step returns
                ' False.
                If m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.AdminSetting) Then
                    If Not WriteAdminData() Then
                        Return False
                    End If
                    If Not GetAdminData() Then
                        Return False
                    End If
                End If
                ' Status strings raised by the base class through NowExcutingStatus are forwarded
                ' to this class's NextDevice event by OnNextDevice.
                AddHandler Me.NowExcutingStatus, AddressOf OnNextDevice
                RaiseEvent NextProgress(50)

                If m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.Authentication) Then
                    '認証設定書込み（一般機能設定）
                    Dim bIsAuthDataEdited As Boolean = False

                    '一般ユーザ書込み(一般機能設定)	
                    If Not m_targetDevice.DeviceData.Authentication.Equals(m_targetDevice.DeviceDataB02.Authentication) Then
                        ' If the edited authentication section differs from DeviceDataB02 as a
                        ' whole, the data counts as edited. AuthSetting.EditFlag is then forced to
                        ' Registered, which is the flag WriteAuthData checks before writing the
                        ' permanent authentication setting.
                        bIsAuthDataEdited = True
                        If Not m_targetDevice.DeviceData.Authentication.AuthSetting.EditFlag = EEditFlag.Registered Then
                            m_targetDevice.DeviceData.Authentication.AuthSetting.EditFlag = EEditFlag.Registered
                        End If
                    End If

                    ' The further checks run only while nothing has been found: any user flagged
                    ' Modified, then any track flagged Modified, then the operation level. For
                    ' example, sections that are equal but contain one Modified user still lead to
                    ' a write.
                    If Not bIsAuthDataEdited Then
                        For i As Integer = 0 To m_targetDevice.DeviceData.Authentication.UserCollection.Count - 1
                            If m_targetDevice.DeviceData.Authentication.UserCollection.Item(i).EditFlag = EEditFlag.Modified Then
                                bIsAuthDataEdited = True
                            End If
                        Next i
                    End If

                    If Not bIsAuthDataEdited Then
                        For i As Integer = 0 To m_targetDevice.DeviceData.Authentication.TrackCollection.Count - 1
                            If m_targetDevice.DeviceData.Authentication.TrackCollection.Item(i).EditFlag = EEditFlag.Modified Then
                                bIsAuthDataEdited = True
                            End If
                        Next i
                    End If

                    If Not bIsAuthDataEdited Then
                        bIsAuthDataEdited = isModifiedOperationLevel()
                    End If

                    ' WriteAuthData runs only when something was edited. The NextDevice("") after
                    ' it clears the status text shown to the user.
                    If bIsAuthDataEdited Then
                        If Not WriteAuthData() Then
                            Return False
                        End If

                        RaiseEvent NextDevice("")
                    End If

                    ' Authentication is re-read even when nothing was written, so the
                    ' authentication data Execute copies into the result is refreshed on each run
                    ' where this function is selected.
                    If Not GetAuthData() Then
                        Return False
                    End If

                End If

                RaiseEvent NextProgress(90)

                '宛先
                If m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.Address) Then
                    ' The address section is written, then re-read together with the TSI and fax
                    ' permanent settings. Each step returns False on failure, leaving the
                    ' LastError set by the step that failed.
                    If Not WriteAddressData() Then
                        Return False
                    End If
                    RaiseEvent NextDevice("")

                    If Not GetAddressData() Then
                        Return False
                    End If

                    If Not GetDevicePermanentSetting_Tsi() Then
                        Return False
                    End If

                    If Not GetDevicePermanentSetting_Fax() Then
                        Return False
                    End If

                End If

                '基本情報取得(Box)
                If Not GetBoxConfiguration() Then
                    LastError = ESDKLIBERROR.GET_BOX_CONFIG
                    Return False
                End If
                ' The maximum user box count from the freshly read box configuration limits the
                ' box read. A non-numeric value makes Convert.ToInt32 throw, which the Catch block
                ' records as UNKNOWN.
                If Not GetBoxData(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) Then
                    Return False
                End If
                'if no user box,do nothing
                If Not (m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList Is Nothing) Then
                    CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.AbbrCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                End If

                Return True
            Catch ex As Exception
                ' A specific error already recorded is kept. Only an exception with no prior error
                ' is reported as UNKNOWN.
                If LastError = ESDKLIBERROR.NO_ERROR Then
                    LastError = ESDKLIBERROR.UNKNOWN
                End If
            Finally
                ' Cleanup runs in reverse order of setup: clear the status text, fetch the OpenAPI
                ' error detail if an error was recorded, release the lock, pause, log out, pause,
                ' then close the logger. Exceptions during cleanup are ignored so that they cannot
                ' replace the method's result.
                RaiseEvent NextDevice("")
                Try
                    If LastError <> ESDKLIBERROR.NO_ERROR Then
                        ' The detail is fetched only when LastError was set, so successful runs
                        ' make no extra request.
                        GetLastOpenApiError()
                    End If
                    RaiseEvent NextProgress(100)
                    'Lock解除
                    If bGetDeviceLock Then
                        Me.ExitDeviceLock()
                    End If
                    If Me.AFTER_LOGIN_WAIT <> 0 Then
                        System.Threading.Thread.Sleep(Me.AFTER_LOGIN_WAIT)
                    End If

                    'ログイン解除
                    If bLogInSuccess = True Then
                        Logout()
                    End If
                    If Me.AFTER_LOGIN_WAIT <> 0 Then
                        System.Threading.Thread.Sleep(Me.AFTER_LOGIN_WAIT)
                    End If

                    'Deviceリリース
                    If myLogger IsNot Nothing Then
                        myLogger.Close()
                    End If
                    GC.Collect()
                Catch ex As Exception
                    '何もしない 
                End Try

            End Try
        End Function

        ''' <summary>
        ''' Always returns False and ignores its argument.
        ''' </summary>
        Public Function ConfirmAdmin(ByVal m_DeviceManagementInfo As CDeviceManagementInfo) As Boolean
            Return False
        End Function

        ''' <summary>
        ''' Returns the result device built by Execute, not the target being written.
        ''' </summary>
        Public Property Device() As CDevice Implements IComExecutable.Device
            Get
                Return Me.m_ResultDevice
            End Get
            Set(ByVal value As CDevice)
                Me.m_ResultDevice = value
            End Set
        End Property

        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                Return m_ExecuteResult
            End Get
        End Property

        ''' <summary>
        ''' Returns the fault code of the last OpenAPI fault converted with CInt, or -1 when no
        ''' fault has been stored.
        ''' </summary>
        Public Property LastSdkErrorInfo As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                If Me.m_Fault IsNot Nothing Then
                    Return CInt(Me.m_Fault.faultcode)
                End If
                Return -1
            End Get
            Set(ByVal value As Integer)
                Me.m_Fault.faultcode = CStr(value)
            End Set
        End Property

        Public Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                Return Me.m_LastError
            End Get
            Set(ByVal value As ESDKLIBERROR)
                Me.m_LastError = value
            End Set
        End Property

        ''' <summary>
        ''' Returns a single space, not an empty string, when no fault has been stored.
        ''' </summary>
        Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                If Me.m_Fault Is Nothing Then
                    Return " "
                End If
                Return Me.m_Fault.faultstring
            End Get
            Set(ByVal Value As String)
                Me.m_Fault.faultstring = Value
            End Set
        End Property

        ''' <summary>
        ''' The form used as owner of message boxes and disabled during the near-full audit log
        ''' prompt.
        ''' </summary>
        Public Property Parent() As System.Windows.Forms.Form Implements IComExecutable.Parent
            Get
                Return Me.m_Parent
            End Get
            Set(ByVal value As System.Windows.Forms.Form)
                Me.m_Parent = value
            End Set
        End Property

        ''' <summary>
        ''' WriteDeviceInfo overwrites this field with its own argument, so a value set here is
        ''' replaced on each run.
        ''' </summary>
        Public Property DeviceManagementInfo() As CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                Return Me.m_DeviceManagementInfo
            End Get
            Set(ByVal value As CDeviceManagementInfo)
                Me.m_DeviceManagementInfo = value
            End Set
        End Property
        ''' <summary>
        ''' True only when the function's load config has DoLoad set and its LoadOption is
        ''' LoadFromDevice. When DoLoad is set but the load option differs, the result is False.
        ''' </summary>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _Function As CEnumDefine.EFunction) As Boolean
            Dim oLoadConfig As CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
            If oLoadConfig.DoLoad AndAlso oLoadConfig.LoadOption = CEnumDefine.ELoadOption.LoadFromDevice Then
                Return True
            Else
                Return False
            End If
        End Function
        ''' <summary>
        ''' Checks only DoLoad, whatever LoadOption holds. Execute uses it to decide whether the
        ''' authentication and address sections reach the result device.
        ''' </summary>
        Private Function isDoLoad(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _Function As CEnumDefine.EFunction) As Boolean
            Dim oLoadConfig As CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
            If oLoadConfig.DoLoad Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Progress is paused before the form is disabled, and progressResume undoes the two steps
        ''' in reverse order. m_Parent must not be Nothing when either method is called.
        ''' </summary>
        Private Sub progressSuspend()
            RaiseEvent PauseProgress(False)
            m_Parent.Enabled = False
        End Sub

        Private Sub progressResume()
            m_Parent.Enabled = True
            RaiseEvent PauseProgress(True)
        End Sub

        ''' <summary>
        ''' Returns an empty string until a logger exists.
        ''' </summary>
        Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                If Me.myLogger Is Nothing Then
                    Return ""
                Else
                    Return Me.myLogger.FileName
                End If
            End Get
        End Property

        ''' <summary>
        ''' Writes the authentication section. When the HDD is installed and any list is larger than
        ''' FileWriteCount, the work is handed to WriteAuthDataByPackage; otherwise each item is
        ''' sent as its own request. The one-by-one order is: permanent setting, public user, track
        ''' deletes, track updates and appends, track counters, user deletes, user registration,
        ''' user counters, biometric or IC card data, re-read users, private boxes, operation level.
        ''' </summary>
        Protected Function WriteAuthData() As Boolean
            Dim bIsBioMetric As Boolean = False
            Dim bIsIcCard As Boolean = False

            ' The device is re-read first, so the conflict checks below compare against its
            ' current values rather than those loaded earlier.
            If Not GetAuthData() Then
                Return False
            End If

            ' The device authentication method selects the extra data lists: "BiometricAuth" leads
            ' to biometric lists and "CardAuth" leads to IC card lists. Any other value uses
            ' neither.
            If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod = "BiometricAuth" Then
                bIsBioMetric = True
            End If

            If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod = "CardAuth" Then
                bIsIcCard = True
            End If

            '認証方式(SimpleAuthenticationModeは"AuthOff"、SimpleAuthenticationModeでない場合)が変わっていないか。
            If Not m_targetDevice.DeviceDataB02.Authentication.AuthSetting.Equals(m_targetDevice.DeviceDataB01.Authentication.AuthSetting) Then
                ' If the re-read AuthSetting differs from the one in DeviceDataB01,
                ' CONFLICT_AUTHDATA is returned before anything is written.
                LastError = ESDKLIBERROR.CONFLICT_AUTHDATA
                Return False
            End If

            ' When either simple mode on the device is not None, the edited setting must pass
            ' IsSameAuthModeForDetailWrite against the device's setting. Otherwise the write stops
            ' with CONFLICT_AUTHMODE_CHANGE.
            If Not (m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.None) OrElse
                Not (m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleTrackMode = CAuthSetting.ETrackModeSimple.None) Then
                If Not m_targetDevice.DeviceData.Authentication.AuthSetting.IsSameAuthModeForDetailWrite(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) Then
                    LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                    Return False
                End If
            End If

            Dim bIsAuthDataCreateUserBox As Boolean = True
            If m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                bIsAuthDataCreateUserBox = False
            End If

            Dim userList, addUserList As CUserInfoCollection
            userList = Nothing
            addUserList = Nothing
            Dim deleteTrackList As CTrackInfoCollection
            deleteTrackList = Nothing
            Dim deleteUserList, wIcCardDeleteUserList As CUserInfoCollection
            deleteUserList = Nothing
            wIcCardDeleteUserList = Nothing
            Dim publicUserSetting As CUserInfo
            Dim forUpdateTrackList As CTrackInfoCollection
            Dim writeBiometricList, deleteBiometricList As CUserInfoCollection
            writeBiometricList = Nothing
            deleteBiometricList = Nothing
            Dim writeIcCardList As CUserInfoCollection
            writeIcCardList = Nothing
            Dim registBoxList As CUserBoxList

            Try
                ' Every list is derived from m_targetDevice. The register, public user, track and
                ' append lists come from the edits, and the delete lists are built further down.
                userList = Converter.CAuthDataUtility.CreateRegistUserList(m_targetDevice)
                publicUserSetting = Converter.CAuthDataUtility.CreateRegistPublicUserSetting(m_targetDevice)
                forUpdateTrackList = Converter.CAuthDataUtility.CreateRegistTrackList(m_targetDevice)
                addUserList = Converter.CAuthDataUtility.CreateAppendUserList(m_targetDevice)

                If bIsBioMetric Then
                    ' Biometric lists are built only for an "Au102" device type, compared
                    ' case-insensitively through ToUpper. For any other biometric type, both lists
                    ' stay Nothing.
                    If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType.ToUpper().Equals("Au102".ToUpper()) Then

                        writeBiometricList = Converter.CAuthDataUtility.CreateBiometricRegiserUserList_Au102(m_targetDevice.DeviceDataB02.Authentication.UserCollection, userList)

                        deleteBiometricList = Converter.CAuthDataUtility.CreateBiometricDeleteUserList_Au102(m_targetDevice.DeviceDataB02.Authentication.UserCollection, userList)
                    End If
                End If

                If bIsIcCard Then
                    ' Both IC card lists are derived from the device's current users and the
                    ' edited userList, one for data to write and one for data to delete.
                    writeIcCardList = Converter.CAuthDataUtility.CreateIcCardRegiserUserList(m_targetDevice.DeviceDataB02.Authentication.UserCollection, userList)
                    wIcCardDeleteUserList = Converter.CAuthDataUtility.CreateIcCardDeleteUserList(m_targetDevice.DeviceDataB02.Authentication.UserCollection, userList)
                End If

                deleteUserList = Converter.CAuthDataUtility.CreateDeleteUserList(m_targetDevice)
                deleteTrackList = Converter.CAuthDataUtility.CreateDeleteTrackList(m_targetDevice)

                ' This decides the package path. For example, with a FileWriteCount of 100 and an
                ' installed HDD, a userList of 150 goes to the package path, while lists of at
                ' most 100 each stay one-by-one. A FileWriteCount of -1 always keeps the
                ' one-by-one path.
                Dim ioptionCount As Integer = Me.FileWriteCount
                If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled AndAlso _
                        ioptionCount <> -1 Then
                    If userList.Count > ioptionCount OrElse forUpdateTrackList.Count > ioptionCount OrElse _
                       addUserList.Count > ioptionCount OrElse deleteUserList.Count > ioptionCount OrElse _
                       deleteTrackList.Count > ioptionCount Then
                        'Package書込みへ
                        If WriteAuthDataByPackage(bIsBioMetric, bIsIcCard) Then
                            Return True
                        Else
                            Return False
                        End If
                    End If
                End If

                'Non Package

                '一般ユーザ設定書き込み(一般機能設定)
                userList.Clear()

                ' The first userList only fed the biometric and IC card lists. Registration uses a
                ' fresh list from CreateRegistUserListOmitIcCard.
                userList = Converter.CAuthDataUtility.CreateRegistUserListOmitIcCard(m_targetDevice)

                ' The permanent authentication setting is written only when its EditFlag is
                ' Registered, which WriteDeviceInfo forces whenever the section differs from the
                ' device.
                If m_targetDevice.DeviceData.Authentication.AuthSetting.EditFlag = EEditFlag.Registered Then
                    If Not WriteDevicePermanentSetting_Authentication() Then
                        LastError = ESDKLIBERROR.SET_AUTHSETTING
                        Return False
                    End If
                End If
                ' DeviceDataB02 takes the edited AuthSetting at this point, so later code reading
                ' B02 sees the setting just written rather than the one read before.
                m_targetDevice.DeviceDataB02.Authentication.AuthSetting = m_targetDevice.DeviceData.Authentication.AuthSetting.Copy
                'CH178対応 後でAdmin永続設定のPublicOffにマスク値を書き込んでしまわないよう追加 ST--
                If isPublicOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    If Not WritePublicUser() Then
                        LastError = ESDKLIBERROR.SET_AUTHSETTING
                        Return False
                    End If
                End If
                'CH178対応 後でAdmin永続設定のPublicOffにマスク値を書き込んでしまわないよう追加 ED--

                If Not DeleteTrack(deleteTrackList) Then
                    ' Tracks to delete are removed before any track or user write. Updates,
                    ' appends and counter clears for tracks follow only when track management is
                    ' on in the edited setting.
                    LastError = ESDKLIBERROR.DELETE_TRACK
                    Return False
                End If

                If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    If Not WriteTrackSettingForUpdate(forUpdateTrackList) Then                 ' TUNE_20131030 IF詳細一括書込みロック対応
                        LastError = ESDKLIBERROR.SET_TRACK
                        Return False
                    End If

                    If Not WriteTrackSettingForAppend(forUpdateTrackList) Then                 ' TUNE_20131030 IF詳細一括書込みロック対応
                        LastError = ESDKLIBERROR.SET_TRACK
                        Return False
                    End If

                    If Not ClearTrackCounter(forUpdateTrackList) Then                          ' TUNE_20131030 IF詳細一括書込みロック対応
                        LastError = ESDKLIBERROR.SET_TRACK_COUNTER_CLEAR
                        Return False
                    End If
                End If

                ' Deleted users are removed before registration. When user authentication is off,
                ' no user is registered, but deletions still happen.
                If Not DeleteUserAuthSetting(deleteUserList) Then
                    LastError = ESDKLIBERROR.DELETE_USER
                    Return False
                End If

                If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                        ' Track links are fixed before registration, so no user is registered
                        ' pointing at a track that is missing or is to be deleted.
                        Me.updateLinkTrackID(userList, m_targetDevice.DeviceData.Authentication.TrackCollection)
                    End If

                    If Not RegistUserAuthSetting(userList, m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode) Then
                        LastError = ESDKLIBERROR.SET_USERAUTH
                        Return False
                    End If

                    ' UpdateAuthNo runs with the registered userList and each data list after
                    ' registration and before that data is written.
                    If bIsBioMetric Then
                        Converter.CAuthDataUtility.UpdateAuthNo(userList, writeBiometricList)
                    End If

                    If bIsIcCard Then
                        Converter.CAuthDataUtility.UpdateAuthNo(userList, writeIcCardList)
                    End If

                    ' Counters are cleared for the users just registered, before any biometric or
                    ' IC card data is touched.
                    If Not ClearUserCounter(userList) Then
                        LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER_CLEAR
                        Return False
                    End If

                    If bIsBioMetric Then
                        ' For each data type, old data is deleted before new data is written, and
                        ' a failure in either step stops the method with its own error code.
                        If Not DeleteUserAuthData(deleteBiometricList) Then
                            LastError = ESDKLIBERROR.DELETE_USERAUTH_DATA
                            Return False
                        End If
                        If Not WriteUserAuthData(writeBiometricList) Then
                            LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If
                    End If
                    If bIsIcCard Then
                        If Not DeleteUserAuthData(wIcCardDeleteUserList) Then
                            LastError = ESDKLIBERROR.DELETE_USERAUTH_DATA
                            Return False
                        End If
                        If Not WriteUserAuthData(writeIcCardList) Then
                            LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If
                    End If
                End If

                'ユーザボックス作成
                m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()
                ' The device's user list in DeviceDataB02 is emptied and read again after all user
                ' writes. A failure returns False without setting LastError here.
                If Not GetUserAuthSetting() Then
                    Return False
                End If
                ' Private boxes are created only for users in addUserList, and only when auto
                ' creation is still on and the edited auth mode is not a server type. The existing
                ' box list is passed in so that CreateRegistBoxList can account for boxes already
                ' on the device.
                If m_CreateUserBoxAuto AndAlso Not m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                    Dim arrayBoxID As ArrayList = New ArrayList()
                    registBoxList = Converter.CAuthDataUtility.CreateRegistBoxList(addUserList, _
                                                  m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, arrayBoxID)
                    If Not CreatePrivateBox(registBoxList, m_BoxNameToUserName) Then
                        LastError = ESDKLIBERROR.CREATE_BOX_PRIVATE
                        Return False
                    End If
                End If

                '操作レベル設定書込み（一般機能設定）
                IsModedOperation = isModifiedOperationLevel()
                ' The result is kept in IsModedOperation, which WriteAddressData reads afterwards.
                If IsModedOperation Then
                    If Not WriteOperationLevelSetting() Then
                        LastError = ESDKLIBERROR.GET_OPTION
                        Return False
                    End If
                End If

            Finally
                ' The Finally block runs on every exit, including the return from the package
                ' path. It drops the list references and clears the status text.
                userList = Nothing
                publicUserSetting = Nothing
                forUpdateTrackList = Nothing
                registBoxList = Nothing
                deleteTrackList = Nothing
                addUserList = Nothing
                writeBiometricList = Nothing
                deleteBiometricList = Nothing
                writeIcCardList = Nothing
                wIcCardDeleteUserList = Nothing
                deleteUserList = Nothing
                RaiseEvent NextDevice("")
            End Try
            Return True
        End Function

        ''' <summary>
        ''' A user's track is looked up by TrackName first. TrackID is used only when the name is
        ''' not a usable key and the ID passes isGoodId. When no track is found, or the track found
        ''' is flagged Deleted, both name and ID are blanked. If either list is Nothing,
        ''' users are left unchanged.
        ''' </summary>
        Private Sub updateLinkTrackID(ByVal userList As CUserInfoCollection, ByVal trackList As CTrackInfoCollection)
            If userList Is Nothing Then
                Return
            End If
            If trackList Is Nothing Then
                Return
            End If

            Dim userInfo As CUserInfo = Nothing
            Dim trackInfo As CTrackInfo = Nothing

            For index As Integer = 0 To userList.Count - 1

                userInfo = userList.Item(index)
                trackInfo = Nothing

                ' A usable TrackName wins even if TrackID also holds a value. For example,
                ' TrackName "Sales" is looked up by name. When isGoodKey rejects the name and
                ' TrackID "7" passes both checks, ItemByTrackID(7) is used.
                If isGoodKey(userInfo.AuthUserSetting.TrackName) Then
                    trackInfo = trackList.ItemByTrackName(userInfo.AuthUserSetting.TrackName)
                ElseIf Me.isGoodKey(userInfo.AuthUserSetting.TrackID) AndAlso Me.isGoodId(userInfo.AuthUserSetting.TrackID) Then
                    trackInfo = trackList.ItemByTrackID(Convert.ToInt32(userInfo.AuthUserSetting.TrackID))
                End If

                ' A missing track and a track flagged Deleted are handled the same way. The user
                ' keeps no track link, so it is not registered against a track that will not
                ' exist.
                If trackInfo Is Nothing OrElse trackInfo.EditFlag = EEditFlag.Deleted Then

                    userInfo.AuthUserSetting.TrackName = ""
                    userInfo.AuthUserSetting.TrackID = ""

                End If
            Next

        End Sub

        ''' <summary>
        ''' Writes the address section: abbreviations, group abbreviations, program keys, their
        ''' S/MIME settings, public boxes, TSI and fax settings, program page names and scan
        ''' settings. It re-reads the device first and refuses on a configuration conflict unless
        ''' the operation level was modified. Large lists on a device with an HDD go to
        ''' WriteAddressDataByPackage, followed by the follow-up settings as single requests.
        ''' </summary>
        Protected Function WriteAddressData() As Boolean

            ' Re-reading first makes the configuration comparisons and the S/MIME lists below use
            ' the device's current data.
            If Not GetAddressData() Then
                Return False
            End If
            ' A difference in abbreviation, group or program-key configuration is accepted only
            ' when IsModedOperation is True. In every other case the write stops with
            ' DEVICE_CINFIG_CONFLICT before anything is deleted.
            If Not m_targetDevice.DeviceData.Address.AbbrConfiguration.Equals(m_targetDevice.DeviceDataB02.Address.AbbrConfiguration) Then
                If Not IsModedOperation Then
                    LastError = ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
                    Return False
                End If
            End If
            If Not m_targetDevice.DeviceData.Address.GroupAbbrConfiguration.Equals(m_targetDevice.DeviceDataB02.Address.GroupAbbrConfiguration) Then
                If Not IsModedOperation Then
                    LastError = ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
                    Return False
                End If
            End If
            If Not m_targetDevice.DeviceData.Address.ProgramKeyConfiguration.Equals(m_targetDevice.DeviceDataB02.Address.ProgramKeyConfiguration) Then
                If Not IsModedOperation Then
                    LastError = ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
                    Return False
                End If
            End If

            Dim abbrList, deleteAbbrList As CAbbrCollection
            Dim groupAbbrList, deleteGroupAbbrList As CGroupAbbrCollection
            Dim programKeyList, deleteProgramKeyList As CProgramKeyCollection

            Dim deleteSMimeSetting, addSMimeSetting As CSMimeSettingList
            deleteSMimeSetting = Nothing
            addSMimeSetting = Nothing
            Dim newPublicBoxList As CUserBoxList
            Dim newPublicBoxList2 As CUserBoxList
            Dim updateAbbrBoxHash As New Hashtable
            Dim updateProgramBoxHash As New Hashtable
            Dim ioptionCount As Integer
            abbrList = Converter.CAddressDataUtility.CreateRegistAbbrList(m_targetDevice)
            groupAbbrList = Converter.CAddressDataUtility.CreateRegistGroupAbbrList(m_targetDevice)
            programKeyList = Converter.CAddressDataUtility.CreateRegistProgramKeyList(m_targetDevice)
            ' S/MIME changes are split into settings to add and settings to delete by comparing
            ' each entry with the device's entry of the same number.
            getSetSmimeList(abbrList, programKeyList, addSMimeSetting, deleteSMimeSetting)
            ' Each call builds the list of public boxes to create and fills a hash that ties each
            ' new box's index to the entry that needs it. updateBoxId reads that hash after the
            ' boxes exist.
            newPublicBoxList = Converter.CAddressDataUtility.CreateCreatePublicBoxList(abbrList, updateAbbrBoxHash)
            newPublicBoxList2 = Converter.CAddressDataUtility.CreateCreatePublicBoxList(programKeyList, updateProgramBoxHash)
            deleteAbbrList = CAddressDataUtility.CreateDeleteAbbrList(m_targetDevice)
            deleteGroupAbbrList = Converter.CAddressDataUtility.CreateDeleteGroupAbbrList(m_targetDevice)
            deleteProgramKeyList = Converter.CAddressDataUtility.CreateDeleteProgramKeyList(m_targetDevice)

            ' This uses the same threshold rule as the authentication write, applied here to all
            ' six delete and register lists.
            ioptionCount = Me.FileWriteCount
            If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled AndAlso _
                ioptionCount <> -1 Then
                'Package書込み可能
                If deleteAbbrList.Count > ioptionCount OrElse deleteGroupAbbrList.Count > ioptionCount OrElse _
                    deleteProgramKeyList.Count > ioptionCount OrElse abbrList.Count > ioptionCount OrElse _
                     groupAbbrList.Count > ioptionCount OrElse programKeyList.Count > ioptionCount Then
                    'Package書込みの場合

                    '公開ボックス作成
                    If newPublicBoxList.Count > 0 Then
                        ' Public boxes are created and their IDs copied into the entries before
                        ' the package write, so the packaged abbreviations and program keys
                        ' already carry the device's BoxIDs.
                        If CreatePublicBox(newPublicBoxList) = True Then
                            updateBoxId(abbrList, newPublicBoxList, updateAbbrBoxHash)
                        Else
                            LastError = ESDKLIBERROR.CREATE_BOX_PUBLIC
                            Return False
                        End If
                    End If

                    If newPublicBoxList2.Count > 0 Then
                        If CreatePublicBox(newPublicBoxList2) = True Then
                            updateBoxId(programKeyList, newPublicBoxList2, updateProgramBoxHash)
                        Else
                            LastError = ESDKLIBERROR.CREATE_BOX_PUBLIC
                            Return False
                        End If
                    End If

                    If Not WriteAddressDataByPackage(abbrList, programKeyList) Then
                        Return False
                    End If
                    ' TSI, fax, program page names and scan settings are not part of the package.
                    ' They are written as single requests after the package has finished.
                    If isModifiedTsiSetting() Then
                        If Not WriteTsiSetting() Then
                            LastError = ESDKLIBERROR.GET_OPTION
                            Return False
                        End If
                    End If
                    If isModifiedFaxSetting() Then
                        If Not WriteFaxSetting() Then
                            LastError = ESDKLIBERROR.SET_PERMANENTFAX
                            Return False
                        End If
                    End If

                    'Program名称登録
                    If isModifiedProgramPageName() Then
                        If Not WriteProgramPageName() Then
                            LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                            Return False
                        End If
                    End If

                    ' The scan setting is written only when the edited permanent scan setting
                    ' differs from the device's.
                    If Not m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.Equals(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan) Then
                        If Not WriteAbbrScanSetting() Then
                            LastError = ESDKLIBERROR.REGIST_SCANSETTING
                            Return False
                        End If
                    End If
                    ' The package path ends here and never reaches the one-by-one steps below.
                    Return True
                End If
            End If
            'Non Package書込み
            '宛先削除

            If Not DeleteAbbrSmime(deleteSMimeSetting) Then
                LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
                Return False
            End If
            ' After the S/MIME deletions, program keys, groups and then abbreviations are removed.
            ' All deletions finish before any box is created or entry registered.
            If Not DeleteProgramKey(deleteProgramKeyList) Then
                LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
                Return False
            End If
            If Not DeleteGroupAbbr(deleteGroupAbbrList) Then
                LastError = ESDKLIBERROR.DELETE_GROUP_ABBR
                Return False
            End If
            If Not DeleteAbbr(deleteAbbrList) Then
                LastError = ESDKLIBERROR.DELETE_ABBR
                Return False
            End If

            '公開ボックス作成
            If newPublicBoxList.Count > 0 Then
                ' Boxes are created and linked before registration, so RegistAbbr and
                ' RegistProgramKey send entries that already hold the new BoxIDs.
                If CreatePublicBox(newPublicBoxList) = True Then
                    updateBoxId(abbrList, newPublicBoxList, updateAbbrBoxHash)
                Else
                    LastError = ESDKLIBERROR.CREATE_BOX_PUBLIC
                    Return False
                End If
            End If

            If newPublicBoxList2.Count > 0 Then
                If CreatePublicBox(newPublicBoxList2) = True Then
                    updateBoxId(programKeyList, newPublicBoxList2, updateProgramBoxHash)
                Else
                    LastError = ESDKLIBERROR.CREATE_BOX_PUBLIC
                    Return False
                End If
            End If

            '宛先登録
            'WriteAbbr

            If Not RegistAbbr(abbrList) Then
                LastError = ESDKLIBERROR.REGIST_ABBR
                Return False
            End If

            ' Photo data is written after RegistAbbr, once the abbreviations it belongs to are
            ' registered.
            If Not WriteAbbrPhotoData(abbrList) Then
                LastError = ESDKLIBERROR.REGIST_ABBR
                Return False
            End If

            '宛先登録
            'WriteGroupAbbr
            If Not RegistGroupAbbr(groupAbbrList) Then
                LastError = ESDKLIBERROR.REGIST_GROUPABBR
                Return False
            End If

            '宛先登録
            'WriteProgramKey
            If Not RegistProgramKey(programKeyList) Then
                LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                Return False
            End If

            If isModifiedTsiSetting() Then
                If Not WriteTsiSetting() Then
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            End If  ' TUNE_20131030 IF詳細一括書込みロック対応 TSI系キーのY/N判定をすべきはTsi有効ビットでは無くTsi系キー有無の方。
            If isModifiedFaxSetting() Then
                If Not WriteFaxSetting() Then
                    LastError = ESDKLIBERROR.SET_PERMANENTFAX
                    Return False
                End If
            End If

            ' Added S/MIME settings are written only after abbreviations and program keys are
            ' registered. A failure here is reported as REGIST_PROGRAMKEY.
            If Not WriteAbbrSmime(addSMimeSetting) Then
                LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                Return False
            End If

            'Program名称登録
            If isModifiedProgramPageName() Then
                If Not WriteProgramPageName() Then
                    LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                    Return False
                End If
            End If

            If Not m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.Equals(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan) Then
                If Not WriteAbbrScanSetting() Then
                    LastError = ESDKLIBERROR.REGIST_SCANSETTING
                    Return False
                End If
            End If

            Return True
        End Function


        ''' <summary>
        ''' Copies the BoxID of each created box into the abbreviation that needed it. The hash maps
        ''' a box index to an abbreviation number. For example, an entry of 0 → "12" with
        ''' boxList(0).BoxID "5" sets abbreviation 12's box ID to "5". A box list that is Nothing or
        ''' empty changes nothing.
        ''' </summary>
        Private Sub updateBoxId(ByVal list As CAbbrCollection, ByVal boxList As CUserBoxList, ByVal linkList As Hashtable)
            Dim boxHash As New Hashtable
            Dim boxInfo As CBoxInfo
            Dim abbrInfo As CAbbr
            Dim abbrNo As String
            Dim boxNo As Integer


            If Not (boxList Is Nothing) Then
                If boxList.Count = 0 Then
                    'if no boxinfo,do nothing
                    Return
                End If

                For Each boxNo In linkList.Keys
                    boxInfo = boxList.Item(boxNo)
                    abbrNo = Convert.ToString(linkList.Item(boxNo))
                    abbrInfo = list.ItemByAbbrNo(abbrNo)
                    abbrInfo.SendConfiguration.AddressInfo.BoxMode.BoxID = boxInfo.BoxID
                Next
            End If
        End Sub

        ''' <summary>
        ''' Works the same way as the abbreviation overload, but looks entries up with ItemByKeyNo
        ''' and sets the box ID on program keys.
        ''' </summary>
        Private Sub updateBoxId(ByVal list As CProgramKeyCollection, ByVal boxList As CUserBoxList, ByVal linkList As Hashtable)
            Dim boxHash As New Hashtable
            Dim boxInfo As CBoxInfo
            Dim keyInfo As CProgramKey
            Dim keyNo As String
            Dim boxNo As Integer


            If Not (boxList Is Nothing) Then
                If boxList.Count = 0 Then
                    'if no boxinfo,do nothing
                    Return
                End If

                For Each boxNo In linkList.Keys
                    boxInfo = boxList.Item(boxNo)
                    keyNo = Convert.ToString(linkList.Item(boxNo))
                    keyInfo = list.ItemByKeyNo(keyNo)
                    keyInfo.SendConfiguration.AddressInfo.BoxMode.BoxID = boxInfo.BoxID
                Next
            End If
        End Sub


        ''' <summary>
        ''' Compares each edited entry with the device entry at position number − 1, so AbbrNo
        ''' "0005" reads index 4. An edited entry marked "Exist" whose setting differs goes to the
        ''' add list. An edited entry not marked "Exist" whose device entry is marked "Exist" puts
        ''' the device's setting on the delete list. Entries where both sides agree appear on
        ''' neither list.
        ''' </summary>
        Private Sub getSetSmimeList(ByVal abbrList As CAbbrCollection, ByVal pgrList As CProgramKeyCollection, _
                                ByRef addList As CSMimeSettingList, ByRef delList As CSMimeSettingList)

            Dim wAddList As New CSMimeSettingList
            Dim wDelList As New CSMimeSettingList
            Dim index As Integer
            Dim tempAddrInfo As CAddressInfo
            'Get SMime settings by sendSMime flag.
            For index = 0 To abbrList.Count - 1
                tempAddrInfo = m_targetDevice.DeviceDataB02.Address.AbbrCollection.Item(CInt(abbrList.Item(index).AbbrNo) - 1).SendConfiguration.AddressInfo
                If abbrList.Item(index).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
                    If Not tempAddrInfo.SmimeSetting.Equals(abbrList.Item(index).SendConfiguration.AddressInfo.SmimeSetting) Then
                        wAddList.Add(abbrList.Item(index).SendConfiguration.AddressInfo.SmimeSetting)
                    End If
                ElseIf tempAddrInfo.SmimeData = "Exist" Then
                    wDelList.Add(tempAddrInfo.SmimeSetting)
                End If
                tempAddrInfo = Nothing
            Next
            For index = 0 To pgrList.Count - 1
                tempAddrInfo = m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection.Item(CInt(pgrList.Item(index).KeyNo) - 1).SendConfiguration.AddressInfo
                If pgrList.Item(index).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
                    If Not tempAddrInfo.SmimeSetting.Equals(pgrList.Item(index).SendConfiguration.AddressInfo.SmimeSetting) Then
                        wAddList.Add(pgrList.Item(index).SendConfiguration.AddressInfo.SmimeSetting)
                    End If
                ElseIf tempAddrInfo.SmimeData = "Exist" Then
                    wDelList.Add(tempAddrInfo.SmimeSetting)
                End If
                tempAddrInfo = Nothing
            Next
            addList = wAddList
            delList = wDelList
        End Sub

        ''' <summary>
        ''' Applies the same add and delete rules to abbreviations only, so the package write can
        ''' send abbreviation S/MIME changes as their own step.
        ''' </summary>
        Private Sub getSetAbbrSmimeListForPackage(ByVal abbrList As CAbbrCollection, _
                                ByRef addList As CSMimeSettingList, ByRef delList As CSMimeSettingList)

            Dim wAddList As New CSMimeSettingList
            Dim wDelList As New CSMimeSettingList
            'Get SMime settings by sendSMime flag.
            For index As Integer = 0 To abbrList.Count - 1
                Dim tempAddrInfo As CAddressInfo = m_targetDevice.DeviceDataB02.Address.AbbrCollection.Item(CInt(abbrList.Item(index).AbbrNo) - 1).SendConfiguration.AddressInfo
                If abbrList.Item(index).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
                    If Not tempAddrInfo.SmimeSetting.Equals(abbrList.Item(index).SendConfiguration.AddressInfo.SmimeSetting) Then
                        wAddList.Add(abbrList.Item(index).SendConfiguration.AddressInfo.SmimeSetting)
                    End If
                ElseIf tempAddrInfo.SmimeData = "Exist" Then
                    wDelList.Add(tempAddrInfo.SmimeSetting)
                End If
                tempAddrInfo = Nothing
            Next

            addList = wAddList
            delList = wDelList
        End Sub

        ''' <summary>
        ''' Applies the same rules to program keys only, indexing the device list by KeyNo − 1.
        ''' </summary>
        Private Sub getSetProgramSmimeListForPackage(ByVal pgrList As CProgramKeyCollection, _
                                ByRef addList As CSMimeSettingList, ByRef delList As CSMimeSettingList)

            Dim wAddList As New CSMimeSettingList
            Dim wDelList As New CSMimeSettingList
            'Get SMime settings by sendSMime flag.
            For index As Integer = 0 To pgrList.Count - 1
                Dim tempAddrInfo As CAddressInfo = m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection.Item(CInt(pgrList.Item(index).KeyNo) - 1).SendConfiguration.AddressInfo
                If pgrList.Item(index).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
                    If Not tempAddrInfo.SmimeSetting.Equals(pgrList.Item(index).SendConfiguration.AddressInfo.SmimeSetting) Then
                        wAddList.Add(pgrList.Item(index).SendConfiguration.AddressInfo.SmimeSetting)
                    End If
                ElseIf tempAddrInfo.SmimeData = "Exist" Then
                    wDelList.Add(tempAddrInfo.SmimeSetting)
                End If
                tempAddrInfo = Nothing
            Next
            addList = wAddList
            delList = wDelList
        End Sub

        Private Sub getDeleteSmimeList(ByVal abbrList As CAbbrCollection, ByVal pgrList As CProgramKeyCollection, _
                               ByRef delList As CSMimeSettingList)
        End Sub


        ''' <summary>
        ''' Changes every private box in the list to Public ownership with one
        ''' AppReqChangeUserBoxOwner request per box. Boxes with any other attribute are skipped.
        ''' The first box the device does not acknowledge stores the fault and stops the loop, so
        ''' boxes already changed stay changed, and the method returns False.
        ''' </summary>
        Public Function ChangeBoxTypeToPublic(ByVal oUserBoxList As CUserBoxList) As Boolean
            Const OFFSET As Integer = 0
            Const SIZE As Integer = 1000
            Dim bRet As Boolean = True
            ' The status text is the resource message, the box count, then "/index/count". For
            ' example, a list of 5 boxes gives the resource text followed by "5/3/5" while the
            ' third box is sent.
            Dim sMsg As String = CResourceUtility.GetResourceMessage("ChangeUserBoxOwnerMsg") & oUserBoxList.Count & "/"
            Dim sMsgAfter As String = "/" & oUserBoxList.Count
            Try

                For i As Integer = 0 To oUserBoxList.Count - 1
                    Dim o As CBoxInfo = DirectCast(oUserBoxList(i), CBoxInfo)
                    If o.ComInf.BoxAttribute.Attribute = "Private" Then
                        RaiseEvent NextDevice(sMsg & i + 1 & sMsgAfter)
                        ' The new owner is always the Public user with server index 1 and track ID
                        ' "1". Only AuthKey, LockKey and BoxID vary between requests.
                        Const sTrackId As String = "1"
                        Const sReqFormat As String = "<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>Public</UserType><UserName>Public</UserName><ServerIndex>1</ServerIndex><TrackID>{2}</TrackID></NewOwnerInfo><BoxInfo><BoxID>{3}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>"
                        Dim ReqBody As String = String.Format(sReqFormat, m_AuthKey, m_LockKey, sTrackId, o.BoxID)

                        ' The logged copy of the request replaces the AuthKey with asterisks,
                        ' while the body actually sent carries the real key.
                        myLogger.XmlLog("DetailInfoWriteSequence_ChangeBoxTypeToPublic_In", String.Format(sReqFormat, "********", m_LockKey, sTrackId, o.BoxID))
                        Dim sResponse As String = m_Req.Request("AppReqChangeUserBoxOwner", OFFSET, SIZE, ReqBody)
                        myLogger.XmlLog("DetailInfoWriteSequence_ChangeBoxTypeToPublic_Out", sResponse)
                        m_Response = sResponse
                        If Not CMessageUtility.IsAck(sResponse, m_MessageNamespace) Then
                            m_Fault = CMessageUtility.GetFault(sResponse, m_MessageNamespace)
                            bRet = False
                            log("ChangeBoxTypeToPublic", False, o.BoxID, "Public")
                            Exit For
                        Else
                            log("ChangeBoxTypeToPublic", True, o.BoxID, "Public")
                        End If
                    End If
                Next
            Catch ex As Exception
                bRet = False
                ' An exception makes the method return False and is logged with "Exception" in
                ' place of a box ID.
                log("ChangeBoxTypeToPublic", False, "Exception", "Public")
            End Try
            Return bRet
        End Function


        Public Event NextDevice As IComExecutable.NextDeviceEventHandler Implements IComExecutable.NextDevice

        ''' <summary>
        ''' Target of the NowExcutingStatus handler added in WriteDeviceInfo. It passes the status
        ''' string through unchanged.
        ''' </summary>
        Public Sub OnNextDevice(ByVal sStatus As String)
            RaiseEvent NextDevice(sStatus)
        End Sub


        ''' <summary>
        ''' Handles the two package reports delivered by m_DevReqManager. Reports whose IP address
        ''' does not equal the connected host are ignored. A result report updates
        ''' m_PackageWriteResult and the executed counts, and for FILEID_LAST it also sets
        ''' m_ReceivedRptCallback. A status report shows progress text and resets the countdown.
        ''' Every exception is swallowed, so a malformed report cannot stop the wait loop.
        ''' </summary>
        Private Sub DevRptCallBack(ByVal sender As Object, ByVal e As DevReqCallbackArg)

            ' TUNE_20131030 IF詳細一括書込みロック対応：開始
            Dim cSuccessResult As Boolean = True

            Dim resultMessage As CDevRptSetPackageDataResult = New CDevRptSetPackageDataResult()
            Dim statusMessage As CDevRptSetPackageDataStatus = New CDevRptSetPackageDataStatus()
            Dim currentResult As Boolean = False
            Dim statusString As String
            Dim resultNum As Integer
            ' TUNE_20131030 IF詳細一括書込みロック対応：終了

            Try

                'デバイスIPアドレスからは次の2通りです。
                'IF詳細書込みコールバックの開始通知DevRptSetPackageDataStatus
                'IF詳細書込みコールバックの完了通知DevRptSetPackageDataResult
                'デバイスIPアドレス
                '接続対象のホストアドレスと一致するかチェックが必要です。
                If e.DeviceInfo.IPAddress.Equals(Me.toIpAddress(m_DeviceManagementInfo.HostAddress)) = True Then
                    'ここからメッセージごとの処理をスタートします。
                    If e.OpenAPIMsgName.Equals("DevRptSetPackageDataResult") Then
                        'DevRptSetPackageDataResultならデバイスから受信したコールバックは書込み要求の完了通知です。
                        'ここでは要求結果と失敗した書込み要素のID一覧を取得すれば十分かと思います。
                        resultMessage = CMessageUtility.SetDevRptSetPackageDataResult(e.OpenAPIMessage.OuterXml, m_MessageNamespace)
                        'SDK上での最終書込みかどうかを確認します。
                        If resultMessage.FileID = Me.FILEID_LAST Then
                            ' TUNE_20131030 IF詳細一括書込みロック対応はじめ-----------------------------------------------------------
                            If resultMessage.ResultInfo.Result = CResultInfo.ResultEnum.Success Then
                                ' The final report ANDs success into the result, and failure
                                ' forces False. Setting m_ReceivedRptCallback is what lets the
                                ' wait loop leave before the countdown ends.
                                m_PackageWriteResult = m_PackageWriteResult And cSuccessResult
                            Else
                                m_PackageWriteResult = False
                            End If
                            m_ReceivedRptCallback = True ' デバイスからコールバックはあったという事を覚えておく
                            ' TUNE_20131030 IF詳細一括書込みロック対応終わり-----------------------------------------------------------
                        Else

                            ' TUNE_20131030 IF詳細一括書込みロック対応はじめ-----------------------------------------------------------
                            If resultMessage.ResultInfo.Result = CResultInfo.ResultEnum.Success Then
                                statusString = "I"
                                currentResult = True
                            Else
                                statusString = "E"
                                currentResult = False
                            End If
                            ' Intermediate reports AND their own outcome into the result as well,
                            ' so one failed step fails the whole package even if the final report
                            ' succeeds.
                            m_PackageWriteResult = m_PackageWriteResult And currentResult
                            ' TUNE_20131030 IF詳細一括書込みロック対応終わり-----------------------------------------------------------

                            Select Case resultMessage.RequestItem
                                Case CDevRptSetPackageDataResult.RequestItemEnum.Abbr
                                    log("SetPackageDataResult", currentResult, GetMessageResource("Abbr")) ' TUNE_20171019
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("Abbr"))) ' TUNE_20131030 IF詳細一括書込みロック対応
                                    ' A missing error list counts as zero errors.
                                    If resultMessage.ResultInfo.SetErrorList Is Nothing Then
                                        resultNum = 0
                                    Else
                                        resultNum = resultMessage.ResultInfo.SetErrorList.Length
                                        For Each errorInfo As CSetErrorInfo In resultMessage.ResultInfo.SetErrorList
                                            ' Each failed item is logged as the resource text
                                            ' followed by its error code in parentheses, with the
                                            ' item ID passed as the first format argument.
                                            rptlog(String.Format(GetMessageResource("RegistAbbr") & "({1})", errorInfo.ID, errorInfo.SetErrorCode), False)
                                        Next
                                    End If
                                    ' For example, 120 abbreviations targeted and 3 entries in the
                                    ' error list leave an executed count of 117.
                                    m_nAbbrExecutedCount = m_nAbbrTargetCount - resultNum

                                ' S/MIME and auth-data reports are logged and shown, but no
                                ' counter is updated for them.
                                Case CDevRptSetPackageDataResult.RequestItemEnum.AbbrSmime
                                    log("SetPackageDataResult", currentResult, GetMessageResource("AbbrSmime")) ' TUNE_20171019
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("AbbrSmime"))) ' TUNE_20131030 IF詳細一括書込みロック対応

                                    If resultMessage.ResultInfo.SetErrorList Is Nothing Then
                                        resultNum = 0
                                    Else
                                        resultNum = resultMessage.ResultInfo.SetErrorList.Length
                                        For Each errorInfo As CSetErrorInfo In resultMessage.ResultInfo.SetErrorList
                                            rptlog(String.Format(GetMessageResource("WriteAbbrSmime") + "({1})", errorInfo.ID, errorInfo.SetErrorCode), False)
                                        Next
                                    End If

                                Case CDevRptSetPackageDataResult.RequestItemEnum.BiometricAuthData
                                    log("SetPackageDataResult", currentResult, GetMessageResource("UserAuthData")) ' TUNE_20171019
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("UserAuthData"))) ' TUNE_20131030 IF詳細一括書込みロック対応
                                    If resultMessage.ResultInfo.SetErrorList Is Nothing Then
                                        resultNum = 0
                                    Else
                                        resultNum = resultMessage.ResultInfo.SetErrorList.Length
                                        For Each errorInfo As CSetErrorInfo In resultMessage.ResultInfo.SetErrorList
                                            rptlog(String.Format(GetMessageResource("SetUserAuthData") + "({1})", errorInfo.ID, errorInfo.SetErrorCode), False)
                                        Next
                                    End If

                                Case CDevRptSetPackageDataResult.RequestItemEnum.CardAuthData
                                    log("SetPackageDataResult", currentResult, GetMessageResource("UserAuthData")) ' TUNE_20171019
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("UserAuthData"))) ' TUNE_20131030 IF詳細一括書込みロック対応
                                    If resultMessage.ResultInfo.SetErrorList Is Nothing Then
                                        resultNum = 0
                                    Else
                                        resultNum = resultMessage.ResultInfo.SetErrorList.Length
                                        For Each errorInfo As CSetErrorInfo In resultMessage.ResultInfo.SetErrorList
                                            rptlog(String.Format(GetMessageResource("SetUserAuthData") + "({1})", errorInfo.ID, errorInfo.SetErrorCode), False)
                                        Next
                                    End If

                                Case CDevRptSetPackageDataResult.RequestItemEnum.GroupAbbr
                                    log("SetPackageDataResult", currentResult, GetMessageResource("GroupAbbr")) ' TUNE_20171019
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("GroupAbbr"))) ' TUNE_20131030 IF詳細一括書込みロック対応
                                    If resultMessage.ResultInfo.SetErrorList Is Nothing Then
                                        resultNum = 0
                                    Else
                                        resultNum = resultMessage.ResultInfo.SetErrorList.Length
                                        For Each errorInfo As CSetErrorInfo In resultMessage.ResultInfo.SetErrorList
                                            rptlog(String.Format(GetMessageResource("RegistGroupAbbr") & "({1})", errorInfo.ID, errorInfo.SetErrorCode), False)
                                        Next
                                    End If
                                    m_nGroupAbbrExecutedCount = m_nGroupAbbrTargetCount - resultNum

                                Case CDevRptSetPackageDataResult.RequestItemEnum.ProgramKey
                                    log("SetPackageDataResult", currentResult, GetMessageResource("ProgramKey")) ' TUNE_20171019
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("ProgramKey"))) ' TUNE_20131030 IF詳細一括書込みロック対応
                                    If resultMessage.ResultInfo.SetErrorList Is Nothing Then
                                        resultNum = 0
                                    Else
                                        resultNum = resultMessage.ResultInfo.SetErrorList.Length
                                        For Each errorInfo As CSetErrorInfo In resultMessage.ResultInfo.SetErrorList
                                            rptlog(String.Format(GetMessageResource("RegistProgramKey") & "({1})", errorInfo.ID, errorInfo.SetErrorCode), False)
                                        Next
                                    End If
                                    m_nProgramKeyExecutedCount = m_nProgramKeyTargetCount - resultNum

                                Case CDevRptSetPackageDataResult.RequestItemEnum.ProgramSmime
                                    log("SetPackageDataResult", currentResult, GetMessageResource("ProgramKeySmime")) ' TUNE_20171019
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("ProgramKeySmime"))) ' TUNE_20131030 IF詳細一括書込みロック対応
                                    If resultMessage.ResultInfo.SetErrorList Is Nothing Then
                                        resultNum = 0
                                    Else
                                        resultNum = resultMessage.ResultInfo.SetErrorList.Length
                                        For Each errorInfo As CSetErrorInfo In resultMessage.ResultInfo.SetErrorList
                                            rptlog(String.Format(GetMessageResource("WriteProgramKeySmime") + "({1})", errorInfo.ID, errorInfo.SetErrorCode), False)
                                        Next
                                    End If

                                Case CDevRptSetPackageDataResult.RequestItemEnum.Track
                                    log("SetPackageDataResult", currentResult, GetMessageResource("TrackSetting")) ' TUNE_20171019
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("TrackSetting"))) ' TUNE_20131030 IF詳細一括書込みロック対応
                                    If resultMessage.ResultInfo.SetErrorList Is Nothing Then
                                        resultNum = 0
                                    Else
                                        resultNum = resultMessage.ResultInfo.SetErrorList.Length
                                        For Each errorInfo As CSetErrorInfo In resultMessage.ResultInfo.SetErrorList
                                            rptlog(String.Format(GetMessageResource("RegistTrackSetting") & "({1})", errorInfo.ID, errorInfo.SetErrorCode), False)
                                        Next
                                    End If
                                    m_nTrackExecutedCount = m_nTrackTargetCount - resultNum

                                Case CDevRptSetPackageDataResult.RequestItemEnum.UserAuth
                                    log("SetPackageDataResult", currentResult, GetMessageResource("UserSetting")) ' TUNE_20171019
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("UserSetting"))) ' TUNE_20131030 IF詳細一括書込みロック対応
                                    If resultMessage.ResultInfo.SetErrorList Is Nothing Then
                                        resultNum = 0
                                    Else
                                        resultNum = resultMessage.ResultInfo.SetErrorList.Length
                                        For Each errorInfo As CSetErrorInfo In resultMessage.ResultInfo.SetErrorList
                                            rptlog(String.Format(GetMessageResource("RegistUserAuthSetting") & "({1})", errorInfo.ID, errorInfo.SetErrorCode), False)
                                        Next
                                    End If
                                    m_nUserExecutedCount = m_nUserTargetCount - resultNum

                                Case CDevRptSetPackageDataResult.RequestItemEnum.Photo
                                    log("SetPackageDataResult", currentResult, GetMessageResource("Photo")) ' TUNE_20171019
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("Photo"))) ' TUNE_20131030 IF詳細一括書込みロック対応
                                    If resultMessage.ResultInfo.SetErrorList Is Nothing Then
                                        resultNum = 0
                                    Else
                                        resultNum = resultMessage.ResultInfo.SetErrorList.Length
                                        For Each errorInfo As CSetErrorInfo In resultMessage.ResultInfo.SetErrorList
                                            rptlog(String.Format(GetMessageResource("RegistAbbr") & "({1})", errorInfo.ID, errorInfo.SetErrorCode), False)
                                        Next
                                    End If
                                    m_nAbbrTargetCount = m_nAbbrTargetCount - resultNum

                                Case CDevRptSetPackageDataResult.RequestItemEnum.UserBox
                                    log("SetPackageDataResult", currentResult, GetMessageResource("UserBox")) ' TUNE_20171019
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("UserBox"))) ' TUNE_20131030 IF詳細一括書込みロック対応
                                    If resultMessage.ResultInfo.SetErrorList Is Nothing Then
                                        resultNum = 0
                                    Else
                                        resultNum = resultMessage.ResultInfo.SetErrorList.Length
                                        For Each errorInfo As CSetErrorInfo In resultMessage.ResultInfo.SetErrorList
                                            rptlog(String.Format(GetMessageResource("CreatePrivateBox") & "({1})", errorInfo.ID, errorInfo.SetErrorCode), False)
                                        Next
                                    End If
                                    m_nAbbrTargetCount = m_nAbbrTargetCount - resultNum

                            End Select
                        End If

                    ElseIf e.OpenAPIMsgName.Equals("DevRptSetPackageDataStatus") Then
                        Try
                            ' The status message's FileID selects a hash recorded for that file.
                            ' Within it, the first key found in the ElseIf order below names the
                            ' operation, and its inner hash turns CurrentID into the text shown.
                            ' For example, a file recorded under "SetAbbrMsg" shows
                            ' SetAbbrStatusMsg formatted with the entry name stored for CurrentID.
                            statusMessage = CMessageUtility.SetDevRptSetPackageDataStatus(e.OpenAPIMessage.OuterXml, m_MessageNamespace)
                            If statusMessage IsNot Nothing Then
                                If Me.m_HashTableFileID.ContainsKey(statusMessage.FileID) Then
                                    Dim msgHash As Hashtable = Me.m_HashTableFileID.Item(statusMessage.FileID)
                                    'DeleteTrackStatusMsg
                                    If msgHash.ContainsKey("DeleteTrackMsg") Then
                                        Dim trackHash As Hashtable = msgHash.Item("DeleteTrackMsg")
                                        RaiseEvent NextDevice(String.Format(GetMessageResource("DeleteTrackStatusMsg"), trackHash.Item(statusMessage.CurrentID).ToString()))

                                    ElseIf msgHash.ContainsKey("SetTrackSettingAppendMsg") Then
                                        Dim trackHash As Hashtable = msgHash.Item("SetTrackSettingAppendMsg")
                                        RaiseEvent NextDevice(String.Format(GetMessageResource("SetTrackStatusMsg"), trackHash.Item(statusMessage.CurrentID).ToString()))

                                    ElseIf msgHash.ContainsKey("DeleteUserAuthSettingMsg") Then
                                        Dim trackHash As Hashtable = msgHash.Item("DeleteUserAuthSettingMsg")
                                        RaiseEvent NextDevice(String.Format(GetMessageResource("DeleteUserStatusMsg"), trackHash.Item(statusMessage.CurrentID).ToString()))

                                    ElseIf msgHash.ContainsKey("RegistUserAuthSettingMsg") Then
                                        Dim trackHash As Hashtable = msgHash.Item("RegistUserAuthSettingMsg")
                                        RaiseEvent NextDevice(String.Format(GetMessageResource("SetUserStatusMsg"), trackHash.Item(statusMessage.CurrentID).ToString()))

                                    ElseIf msgHash.ContainsKey("CreateUserBoxMsg") Then
                                        Dim trackHash As Hashtable = msgHash.Item("CreateUserBoxMsg")
                                        RaiseEvent NextDevice(String.Format(GetMessageResource("CreateUserBoxStatusMsg"), trackHash.Item(statusMessage.CurrentID).ToString()))

                                    ElseIf msgHash.ContainsKey("SetUserAuthDataMsg") Then
                                        Dim trackHash As Hashtable = msgHash.Item("SetUserAuthDataMsg")
                                        RaiseEvent NextDevice(String.Format(GetMessageResource("SetUserAuthDataStatusMsg"), trackHash.Item(statusMessage.CurrentID).ToString()))

                                    ElseIf msgHash.ContainsKey("DeleteUserAuthDataMsg") Then
                                        Dim trackHash As Hashtable = msgHash.Item("DeleteUserAuthDataMsg")
                                        RaiseEvent NextDevice(String.Format(GetMessageResource("DeleteUserAuthDataStatusMsg"), trackHash.Item(statusMessage.CurrentID).ToString()))

                                    ElseIf msgHash.ContainsKey("SetSMimeMsg") Then
                                        Dim trackHash As Hashtable = msgHash.Item("SetSMimeMsg")
                                        RaiseEvent NextDevice(String.Format(GetMessageResource("SetSMimeStatusMsg"), trackHash.Item(statusMessage.CurrentID).ToString()))

                                    ElseIf msgHash.ContainsKey("DeleteSMimeMsg") Then
                                        Dim trackHash As Hashtable = msgHash.Item("DeleteSMimeMsg")
                                        RaiseEvent NextDevice(String.Format(GetMessageResource("DeleteSMimeStatusMsg"), trackHash.Item(statusMessage.CurrentID).ToString()))

                                    ElseIf msgHash.ContainsKey("SetPhotoDataMsg") Then
                                        Dim trackHash As Hashtable = msgHash.Item("SetPhotoDataMsg")
                                        RaiseEvent NextDevice(String.Format(GetMessageResource("SetPhotoDataStatusMsg"), trackHash.Item(statusMessage.CurrentID).ToString()))

                                    ElseIf msgHash.ContainsKey("SetAbbrMsg") Then
                                        Dim trackHash As Hashtable = msgHash.Item("SetAbbrMsg")
                                        RaiseEvent NextDevice(String.Format(GetMessageResource("SetAbbrStatusMsg"), trackHash.Item(statusMessage.CurrentID).ToString()))

                                    ElseIf msgHash.ContainsKey("DeleteAbbrMsg") Then
                                        Dim trackHash As Hashtable = msgHash.Item("DeleteAbbrMsg")
                                        RaiseEvent NextDevice(String.Format(GetMessageResource("DeleteAbbrStatusMsg"), trackHash.Item(statusMessage.CurrentID).ToString()))

                                    ElseIf msgHash.ContainsKey("SetGroupAbbrMsg") Then
                                        Dim trackHash As Hashtable = msgHash.Item("SetGroupAbbrMsg")
                                        RaiseEvent NextDevice(String.Format(GetMessageResource("SetGroupAbbrStatusMsg"), trackHash.Item(statusMessage.CurrentID).ToString()))

                                    ElseIf msgHash.ContainsKey("DeleteGroupAbbrMsg") Then
                                        Dim trackHash As Hashtable = msgHash.Item("DeleteGroupAbbrMsg")
                                        RaiseEvent NextDevice(String.Format(GetMessageResource("DeleteGroupAbbrStatusMsg"), trackHash.Item(statusMessage.CurrentID).ToString()))

                                    ElseIf msgHash.ContainsKey("DeleteProgramKeyMsg") Then
                                        Dim trackHash As Hashtable = msgHash.Item("DeleteProgramKeyMsg")
                                        RaiseEvent NextDevice(String.Format(GetMessageResource("DeleteProgramKeyStatusMsg"), trackHash.Item(statusMessage.CurrentID).ToString()))

                                    ElseIf msgHash.ContainsKey("SetProgramKeyMsg") Then
                                        Dim trackHash As Hashtable = msgHash.Item("SetProgramKeyMsg")
                                        RaiseEvent NextDevice(String.Format(GetMessageResource("SetProgramKeyStatusMsg"), trackHash.Item(statusMessage.CurrentID).ToString()))

                                    End If
                                End If
                            End If
                        Catch ex As Exception
                            '何もしない
                        End Try
                        ' Every status report, including one that failed to parse, puts the
                        ' countdown back to 50 passes, so the wait ends only after about 150 s
                        ' with no status report at all.
                        m_CountDownValue = CInt(CALLBACK_TIMEOUT / 12.0)
                    End If
                End If
            Catch ex As Exception
                '何もしない
            End Try
        End Sub

        ''' <summary>
        ''' Sends the address changes as one device package. It resets the file ID and the file-ID
        ''' hash, converts entries for the device version, and registers both report callbacks. It
        ''' then queues S/MIME, program-key, group and abbreviation deletions, followed by
        ''' abbreviation, photo, group, program-key and S/MIME writes, before starting the package.
        ''' The result is m_PackageWriteResult after the wait, or False on any failed step or
        ''' exception. The callbacks are always removed.
        ''' </summary>
        Protected Function WriteAddressDataByPackage(ByVal oRegistAbbrList As CAbbrCollection, ByVal oRegistProgramList As CProgramKeyCollection) As Boolean

            Dim myNetDesc As OpenAPISDK.BaseLayer.DataModels.DeviceNetDescription = Nothing
            Try
                Dim deleteSMimeSetting, addSMimeSetting As CSMimeSettingList
                ' Each package starts with an empty file-ID hash, so status reports are matched
                ' only against files queued for this package.
                m_HashTableFileID = New Hashtable()
                addSMimeSetting = Nothing
                deleteSMimeSetting = Nothing
                getSetAbbrSmimeListForPackage(oRegistAbbrList, addSMimeSetting, deleteSMimeSetting)
                Dim deleteProgramSMimeSetting, addProgramSMimeSetting As CSMimeSettingList
                addProgramSMimeSetting = Nothing
                deleteProgramSMimeSetting = Nothing
                getSetProgramSmimeListForPackage(oRegistProgramList, addProgramSMimeSetting, deleteProgramSMimeSetting)

                '郵便カスタム名刺方向の送信有効設定の有無により名刺縮小ビットを書き換える              -->2014/12/12追加
                Call updateForVersion()

                ' File IDs restart at zero for every package. DevRptCallBack compares against
                ' FILEID_LAST to recognise the final report.
                m_FileID = 0

                myNetDesc = New OpenAPISDK.BaseLayer.DataModels.DeviceNetDescription()
                ' The host address given to the callbacks is the same value DevRptCallBack
                ' compares report senders against.
                myNetDesc.IPAddress = Me.toIpAddress(m_DeviceManagementInfo.HostAddress)
                m_ReceivedRptCallback = False
                m_DevReqManager = DevReqManagerFactory.CreateInstance()
                m_DevReqManager.SetCallBackTimeout(CALLBACK_TIMEOUT * 1000) ' TUNE_20131030 mSec単位になっていた為変更。StartDevRptAsyncと対応させる。
                ' The callback port follows the request channel: the SSL port when m_Req uses SSL,
                ' the plain port otherwise. The same port must be used later when the callbacks
                ' are removed.
                If m_Req.UseSSL Then
                    m_DevReqManager.IsSSL = True
                    m_CurrentCallbackPort = m_CallBackPortSsl
                Else
                    m_DevReqManager.IsSSL = False
                    m_CurrentCallbackPort = m_CallBackPort
                End If
                Dim head As String = System.IO.Path.DirectorySeparatorChar & "DRADEVIO" & System.IO.Path.DirectorySeparatorChar & "PSDA"
                Dim myPath As String =
                    System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
                myPath = myPath & head
                ' The certificate path is built under the user's LocalApplicationData folder, then
                ' \DRADEVIO\PSDA\Systemdata\Data\syoumei.p12.
                m_DevReqManager.CertificateFile = String.Format("{0}\Systemdata\Data\syoumei.p12", myPath)
                ' Both callbacks are registered before anything is queued or started, so no report
                ' from the device arrives unhandled.
                m_DevReqManager.AddDevReqCallback("DevRptSetPackageDataStatus", New DevRptHandler(AddressOf Me.DevRptCallBack), myNetDesc, m_CurrentCallbackPort)
                m_DevReqManager.AddDevReqCallback("DevRptSetPackageDataResult", New DevRptHandler(AddressOf Me.DevRptCallBack), myNetDesc, m_CurrentCallbackPort)

                '削除
                'DeleteProgramKeySmime
                If Not DeleteProgramKeySmimeByPackage(deleteProgramSMimeSetting) Then
                    LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
                    Return False
                End If

                'DeleteAbbrSmime
                If Not DeleteAbbrSmimeByPackage(deleteSMimeSetting) Then
                    LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
                    Return False
                End If

                'DeleteProgramKey
                If Not DeleteProgramKeyByPackage(m_nProgramKeyExecutedCount, 0) Then ' TUNE_20131030 Package書込み.
                    LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
                    Return False
                End If
                'DeleteGroupAbbr
                If Not DeleteGroupAbbrByPackage(m_nGroupAbbrExecutedCount, 0) Then ' TUNE_20131030 Package書込み.
                    LastError = ESDKLIBERROR.DELETE_GROUP_ABBR
                    Return False
                End If
                'DeleteAbbr
                If Not DeleteAbbrByPackage(m_nAbbrExecutedCount, 0) Then ' TUNE_20131030 Package書込み.
                    LastError = ESDKLIBERROR.DELETE_ABBR
                    Return False
                End If


                'WriteAbbr
                If Not WriteAbbrByPackage(m_nAbbrExecutedCount, oRegistAbbrList, 0) Then ' TUNE_20131030 Package書込み.
                    LastError = ESDKLIBERROR.REGIST_ABBR
                    Return False
                End If

                If Not WriteAbbrPhotoDataByPackage() Then
                    LastError = ESDKLIBERROR.REGIST_ABBR
                    Return False
                End If

                If Not WriteGroupAbbrByPackage() Then
                    LastError = ESDKLIBERROR.REGIST_GROUPABBR
                    Return False
                End If

                If Not WriteProgramKeyByPackage(oRegistProgramList) Then
                    LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                    Return False
                End If

                '送信SMime設定
                If Not WriteAbbrSmimeByPackage(addSMimeSetting) Then
                    LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                    Return False
                End If

                'WriteProgramKeySmime
                If Not WriteProgramKeySmimeByPackage(addProgramSMimeSetting) Then
                    LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                    Return False
                End If

                ' The result starts as True just before the start request. From here on, only
                ' DevRptCallBack and the countdown can turn it to False.
                m_PackageWriteResult = True
                ' TUNE_20131030 IF詳細一括書込みロック対応：開始
                'Start
                WriteStartByPackage()
                ' The loop can run up to 7200 passes, but it leaves when the final report arrives
                ' or when the countdown reaches zero. With no status reports, that happens after
                ' 50 passes of 3 s, and the result is then set to False. Each pass also raises the
                ' current progress value.
                Dim countMax As Integer = CALLBACK_TIMEOUT * 12
                m_CountDownValue = CInt(CALLBACK_TIMEOUT / 12.0)
                'if received rpt end until max count,break
                For i As Integer = 1 To countMax
                    If m_ReceivedRptCallback Then
                        Exit For
                    End If
                    RaiseProgressEvent(Me.m_ProgressValue)
                    m_CountDownValue = m_CountDownValue - 1
                    If m_CountDownValue <= 0 Then
                        m_PackageWriteResult = False
                        Exit For
                    End If
                    System.Threading.Thread.Sleep(3000)
                Next
                Return Me.m_PackageWriteResult
                ' TUNE_20131030 IF詳細一括書込みロック対応：終了

            Catch ex As Exception
                ' An exception returns False, and the Finally block still removes both callbacks
                ' and drops the manager.
                Return False
            Finally
                Try
                    ' Removal errors are ignored, and the manager reference is cleared in every
                    ' case so the next package creates a new one.
                    If m_DevReqManager IsNot Nothing Then
                        Try
                            m_DevReqManager.DelDevReqCallback("DevRptSetPackageDataStatus", myNetDesc, m_CurrentCallbackPort)
                            m_DevReqManager.DelDevReqCallback("DevRptSetPackageDataResult", myNetDesc, m_CurrentCallbackPort)
                        Catch ex As Exception
                            '何もしない
                        End Try
                    End If
                Catch ex As Exception
                    '何もしない
                End Try
                m_DevReqManager = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Adjusts the edited abbreviations, groups and program keys for m_OapVersion before they
        ''' are packaged. Fax abbreviation and fax group numbers are collected along the way so that
        ''' program keys can be converted with them. When the device's Ifax maximum resolution is
        ''' not "UltraSuperFine", every Ifax abbreviation and program key has its 600×600 capability
        ''' set to "false".
        ''' </summary>
        Private Sub updateForVersion()
            '20150112追加
            Const isSetInfoSeq As Boolean = True
            Dim isEnableLowReductionMode As Boolean = False
            If "UltraSuperFine".Equals(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Ifax.MaxResolutionSetting) Then
                isEnableLowReductionMode = True
            End If

            Dim oFaxAbbrList As New StringCollection()
            Dim oFaxGrpList As New StringCollection()
            For Each oAbbr As CAbbr In m_targetDevice.DeviceData.Address.AbbrCollection
                '送信モード関係を修正する
                CVersionConvertUtility.UpdateAbbr(oAbbr, m_OapVersion)

                If CVersionConvertUtility.IsFaxAddress(oAbbr) Then
                    ' Numbers are normalised through Convert.ToInt32, so AbbrNo "0012" is stored
                    ' as "12". UpdateProgramKey receives numbers in this form.
                    oFaxAbbrList.Add(Convert.ToInt32(oAbbr.AbbrNo).ToString())
                End If

                If Not isEnableLowReductionMode Then
                    If "Ifax".Equals(oAbbr.SendConfiguration.AddressInfo.SendMode) Then
                        oAbbr.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600 = "false"
                    End If
                End If
            Next

            ' Groups are converted only after every abbreviation has been converted, and they are
            ' passed the converted abbreviation collection.
            CVersionConvertUtility.UpdateGroup(m_targetDevice.DeviceData.Address.GroupAbbrCollection, _
                                               m_targetDevice.DeviceData.Address.AbbrCollection, m_OapVersion)

            For Each oGrp As CGroupAbbr In m_targetDevice.DeviceData.Address.GroupAbbrCollection
                If oGrp.SendGroup = "Fax" Then
                    oFaxGrpList.Add(Convert.ToInt32(oGrp.GroupAbbrNo).ToString())
                End If
            Next

            ' Program keys are handled last because their conversion needs both the fax
            ' abbreviation list and the fax group list built above.
            For Each o As CProgramKey In m_targetDevice.DeviceData.Address.ProgramKeyCollection
                'プログラムキーの送信モード関連も修正する
                CVersionConvertUtility.UpdateProgramKey(o, oFaxAbbrList, oFaxGrpList, m_OapVersion, isSetInfoSeq)

                If Not isEnableLowReductionMode Then
                    If "Ifax".Equals(o.SendConfiguration.AddressInfo.SendMode) Then
                        o.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600 = "false"
                    End If
                End If
            Next

        End Sub

        ''' <summary>
        ''' Package version of WriteAuthData. It runs the same conflict checks, writes the permanent
        ''' setting and public user directly, then queues track, user, auth-data and private-box
        ''' steps before starting the package. It differs in four ways: the ForPackage list builders
        ''' are used, biometric lists are built for any biometric device type, counters and the
        ''' operation level are written only after the device reports completion, and an expired
        ''' wait returns False.
        ''' </summary>
        Protected Function WriteAuthDataByPackage(ByVal bolIsBioMetric As Boolean, ByVal bolIsIcCard As Boolean) As Boolean
            '認証設定書込み（一般機能設定）

            Dim deleteUserList As CUserInfoCollection
            Dim wICCardDeleteUserList As CUserInfoCollection
            Dim i As Integer
            Dim nTrackExecutedCount As Integer
            Dim nUserExecutedCount As Integer

            '認証方式(SimpleAuthenticationModeは"AuthOff"、SimpleAuthenticationModeでない場合)が変わっていないか。
            If Not m_targetDevice.DeviceDataB02.Authentication.AuthSetting.Equals(m_targetDevice.DeviceDataB01.Authentication.AuthSetting) Then
                ' The same conflict rule as the one-by-one path applies: a re-read AuthSetting
                ' that differs from DeviceDataB01 stops the method before any callback is
                ' registered.
                LastError = ESDKLIBERROR.CONFLICT_AUTHDATA
                Return False
            End If

            If Not (m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.None) OrElse
                Not (m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleTrackMode = CAuthSetting.ETrackModeSimple.None) Then
                If Not m_targetDevice.DeviceData.Authentication.AuthSetting.IsSameAuthModeForDetailWrite(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) Then
                    LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                    Return False
                End If
            End If

            Dim bIsAuthDataCreateUserBox As Boolean = True
            If m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                bIsAuthDataCreateUserBox = False
            End If

            Dim userList, addUserList As CUserInfoCollection
            userList = Nothing
            addUserList = Nothing
            Dim deleteTrackList2 As CTrackInfoCollection
            deleteTrackList2 = Nothing
            deleteUserList = Nothing
            Dim publicUserSetting As CUserInfo
            Dim forUpdateTrackList As CTrackInfoCollection
            Dim writeBiometricList, deleteBiometricList As CUserInfoCollection
            writeBiometricList = Nothing
            deleteBiometricList = Nothing
            Dim writeIcCardList As CUserInfoCollection
            writeIcCardList = Nothing
            wICCardDeleteUserList = Nothing
            Dim registBoxList As CUserBoxList

            Dim myNetDesc As OpenAPISDK.BaseLayer.DataModels.DeviceNetDescription = Nothing

            Try
                ' File IDs and the file-ID hash are reset before anything is queued, so this
                ' package's status reports find their own entries.
                m_FileID = 0
                m_HashTableFileID = New Hashtable()

                myNetDesc = New OpenAPISDK.BaseLayer.DataModels.DeviceNetDescription()
                myNetDesc.IPAddress = Me.toIpAddress(m_DeviceManagementInfo.HostAddress)
                m_ReceivedRptCallback = False
                m_DevReqManager = DevReqManagerFactory.CreateInstance()
                m_DevReqManager.SetCallBackTimeout(CALLBACK_TIMEOUT * 1000)
                If m_Req.UseSSL Then
                    m_DevReqManager.IsSSL = True
                    m_CurrentCallbackPort = m_CallBackPortSsl
                Else
                    m_DevReqManager.IsSSL = False
                    m_CurrentCallbackPort = m_CallBackPort
                End If
                Dim head As String = System.IO.Path.DirectorySeparatorChar & "DRADEVIO" & System.IO.Path.DirectorySeparatorChar & "PSDA"
                Dim myPath As String =
                    System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
                myPath = myPath & head
                m_DevReqManager.CertificateFile = String.Format("{0}\Systemdata\Data\syoumei.p12", myPath)
                ' Both callbacks are registered before the first step is queued, as in the address
                ' package write.
                m_DevReqManager.AddDevReqCallback("DevRptSetPackageDataStatus", New DevRptHandler(AddressOf Me.DevRptCallBack), myNetDesc, m_CurrentCallbackPort)
                m_DevReqManager.AddDevReqCallback("DevRptSetPackageDataResult", New DevRptHandler(AddressOf Me.DevRptCallBack), myNetDesc, m_CurrentCallbackPort)

                userList = Converter.CAuthDataUtility.CreateRegistUserListForPackage(m_targetDevice)
                publicUserSetting = Converter.CAuthDataUtility.CreateRegistPublicUserSetting(m_targetDevice)
                forUpdateTrackList = Converter.CAuthDataUtility.CreateRegistTrackListForPackage(m_targetDevice)
                addUserList = Converter.CAuthDataUtility.CreateAppendUserList(m_targetDevice)


                ' Unlike the one-by-one path, no "Au102" check is made here, so any device whose
                ' method is "BiometricAuth" gets both biometric lists.
                If bolIsBioMetric Then
                    writeBiometricList = Converter.CAuthDataUtility.CreateBiometricRegiserUserList_Au102(m_targetDevice.DeviceDataB02.Authentication.UserCollection, userList)
                    deleteBiometricList = Converter.CAuthDataUtility.CreateBiometricDeleteUserList_Au102(m_targetDevice.DeviceDataB02.Authentication.UserCollection, userList)
                End If

                If bolIsIcCard Then
                    writeIcCardList = Converter.CAuthDataUtility.CreateIcCardRegiserUserList(m_targetDevice.DeviceDataB02.Authentication.UserCollection, userList)
                    wICCardDeleteUserList = Converter.CAuthDataUtility.CreateIcCardDeleteUserList(m_targetDevice.DeviceDataB02.Authentication.UserCollection, userList)
                End If

                '一般ユーザ設定書き込み(一般機能設定)
                userList.Clear()

                ' As in the one-by-one path, the first userList only fed the auth-data lists.
                ' Users are queued from the list built without IC card data.
                userList = Converter.CAuthDataUtility.CreateRegistUserListOmitIcCardForPackage(m_targetDevice)

                deleteUserList = Converter.CAuthDataUtility.CreateDeleteUserList(m_targetDevice)

                deleteTrackList2 = Converter.CAuthDataUtility.CreateDeleteTrackList(m_targetDevice)
                ' The permanent setting and the public user are written as single requests before
                ' the packaged steps. DeviceDataB02 then takes the edited AuthSetting.
                If m_targetDevice.DeviceData.Authentication.AuthSetting.EditFlag = EEditFlag.Registered Then
                    If Not WriteDevicePermanentSetting_Authentication() Then
                        LastError = ESDKLIBERROR.SET_AUTHSETTING
                        Return False
                    End If
                End If
                m_targetDevice.DeviceDataB02.Authentication.AuthSetting = m_targetDevice.DeviceData.Authentication.AuthSetting.Copy
                'CH178対応 後でAdmin永続設定のPublicOffにマスク値を書き込んでしまわないよう追加 ST--
                If isPublicOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    If Not WritePublicUser() Then
                        LastError = ESDKLIBERROR.SET_AUTHSETTING
                        Return False
                    End If
                End If
                'CH178対応 後でAdmin永続設定のPublicOffにマスク値を書き込んでしまわないよう追加 ED--


                If Not DeleteTrackByPackage(deleteTrackList2, nTrackExecutedCount, 0) Then
                    LastError = ESDKLIBERROR.DELETE_TRACK
                    Return False
                End If
                ' Track writes are queued only when track management is on. Deletes come before
                ' writes for both tracks and users, matching the one-by-one order.
                If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    If Not WriteTrackByPackage(forUpdateTrackList, nTrackExecutedCount, 0) Then
                        LastError = ESDKLIBERROR.SET_TRACK
                        Return False
                    End If
                End If
                If Not DeleteUserByPackage(deleteUserList, nUserExecutedCount, 0) Then
                    LastError = ESDKLIBERROR.DELETE_USER
                    Return False
                End If
                If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                        Me.updateLinkTrackID(userList, m_targetDevice.DeviceData.Authentication.TrackCollection)
                    End If

                    If Not WriteUserByPackage(userList, nUserExecutedCount, 0) Then
                        LastError = ESDKLIBERROR.SET_USERAUTH
                        Return False
                    End If

                    If bolIsBioMetric Then
                        Converter.CAuthDataUtility.UpdateAuthNo(userList, writeBiometricList)
                    End If

                    If bolIsIcCard Then
                        Converter.CAuthDataUtility.UpdateAuthNo(userList, writeIcCardList)
                    End If

                    If bolIsBioMetric Then
                        If Not DeleteUserAuthDataByPackage(deleteBiometricList) Then
                            LastError = ESDKLIBERROR.DELETE_USERAUTH_DATA
                            Return False
                        End If
                        If Not WriteUserAuthDataByPackage(writeBiometricList) Then
                            LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If
                    End If
                    If bolIsIcCard Then
                        If Not DeleteUserAuthDataByPackage(wICCardDeleteUserList) Then
                            LastError = ESDKLIBERROR.DELETE_USERAUTH_DATA
                            Return False
                        End If
                        If Not WriteUserAuthDataByPackage(writeIcCardList) Then
                            LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If
                    End If
                End If

                ' Records whether the countdown ran out, so the method can stop before clearing
                ' counters against a package that never reported completion.
                Dim bIsWaitExpired As Boolean = False

                'ユーザボックス作成
                If m_CreateUserBoxAuto AndAlso Not m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                    Dim arrayBoxID As ArrayList = New ArrayList()
                    registBoxList = Converter.CAuthDataUtility.CreateRegistBoxList(addUserList, _
                                          m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, arrayBoxID)
                    If Not CreateUserPrivateBoxByPackage(registBoxList, m_BoxNameToUserName) Then
                        LastError = ESDKLIBERROR.CREATE_BOX_PRIVATE
                        Return False
                    End If
                End If

                ' Set to True just before the start request. DevRptCallBack ANDs each report into
                ' it while the loop waits.
                m_PackageWriteResult = True
                'ここはPackage書込みのStartのみ

                WriteStartByPackage()

                ' This uses the same timing as the address package: at most 7200 passes, and a
                ' 50-pass countdown of 3 s each that status reports reset.
                Dim countMax As Integer = CALLBACK_TIMEOUT * 12
                m_CountDownValue = CInt(CALLBACK_TIMEOUT / 12.0)
                'if received rpt end until max count,break
                For i = 1 To countMax
                    If m_ReceivedRptCallback Then
                        Exit For
                    End If
                    RaiseProgressEvent(Me.m_ProgressValue)
                    m_CountDownValue = m_CountDownValue - 1
                    If m_CountDownValue <= 0 Then
                        bIsWaitExpired = True
                        Exit For
                    End If
                    System.Threading.Thread.Sleep(3000)
                Next

                ' An expired wait returns False without setting LastError. The Finally block still
                ' removes the callbacks.
                If bIsWaitExpired Then
                    Return False
                End If

                '書き込んであるデータをクリアする
                If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    ' Track and user counters are cleared only after the wait, so they apply to
                    ' the tracks and users the package has written.
                    If Not ClearTrackCounter(forUpdateTrackList) Then
                        LastError = ESDKLIBERROR.SET_TRACK_COUNTER_CLEAR
                        Return False
                    End If
                End If
                If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then

                    If Not ClearUserCounter(userList) Then
                        LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER_CLEAR
                        Return False
                    End If
                End If

                '操作レベル設定書込み（一般機能設定）
                IsModedOperation = isModifiedOperationLevel()
                ' The result is stored in IsModedOperation for WriteAddressData, as in the
                ' one-by-one path.
                If IsModedOperation Then
                    If Not WriteOperationLevelSetting() Then
                        LastError = ESDKLIBERROR.GET_OPTION
                        Return False
                    End If
                End If
            Finally
                'Package書込みではm_DevReqManager解放
                userList = Nothing
                ' List references are dropped and the status text is cleared. The callbacks are
                ' then removed, with errors ignored, and the manager is released on every exit
                ' path.
                publicUserSetting = Nothing
                forUpdateTrackList = Nothing
                registBoxList = Nothing
                deleteTrackList2 = Nothing
                addUserList = Nothing
                writeBiometricList = Nothing
                deleteBiometricList = Nothing
                writeIcCardList = Nothing
                wICCardDeleteUserList = Nothing
                deleteUserList = Nothing
                RaiseEvent NextDevice("")

                Try
                    If m_DevReqManager IsNot Nothing Then
                        Try
                            m_DevReqManager.DelDevReqCallback("DevRptSetPackageDataStatus", myNetDesc, m_CurrentCallbackPort)
                            m_DevReqManager.DelDevReqCallback("DevRptSetPackageDataResult", myNetDesc, m_CurrentCallbackPort)
                        Catch ex As Exception
                            '何もしない
                        End Try
                    End If
                Catch ex As Exception
                    '何もしない
                End Try
                m_DevReqManager = Nothing
            End Try
            ' Reached only when the wait ended with the final report and every later step
            ' succeeded. It returns the combined outcome of all result reports.
            Return Me.m_PackageWriteResult
        End Function


        ' TUNE_20180619 TUNE_20170718s
        Public WriteOnly Property BoxDeleteOption As EUserBoxDeleteOption
            Set(value As EUserBoxDeleteOption)
                ' Stores the option in myBoxDeleteOption and nothing else.
                myBoxDeleteOption = value
            End Set
        End Property

    End Class
End Namespace
