' Writes edited device detail data to a device and then reads it back, so that the result reflects
' what the device now holds. The data covers administrator settings, user authentication and
' tracks, Abbr entries, groups, program keys, S/MIME and public and private boxes. Execute drives
' WriteDeviceInfo, which connects, logs in, locks the device and checks the audit log, then runs
' the admin, authentication and address phases in that order, and unlocks and logs out in its
' Finally block. Each phase compares the three snapshots DeviceDataB01, DeviceDataB02 and
' DeviceData to detect conflicts and to build the lists of entries to delete and register. When an
' HDD is installed and any list exceeds FileWriteCount, a phase switches to a package write. Its
' outcome arrives asynchronously through DevRptCallBack, which shares result, countdown and
' completion fields with a polling loop.
Imports System.IO
Imports System.Collections.Specialized
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.bt.psa.v4.SdkLibV62.Converter
Imports DRADEVIO.bt.psa.v4.SdkLibV62.Gui.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV62.Logger
Imports DRADEVIO.OpenAPISDK.BaseLayer.DevRequest
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels

Namespace SdkLibV62.ComSequence
    ''' <summary>
    ''' 「端末詳細データ書込み」のシーケンスを制御するクラス
    ''' </summary>
    Public Class CDetailInfoWriteSequence
        Inherits CSdkSequence
        Implements IComExecutable


        ''' <summary>
        ''' Keeps the object returned by the device's Copy, so the sequence works on its own
        ''' instance rather than the caller's. The crypto key is used only when Execute saves the
        ''' cache file. The two box flags steer automatic private-box creation in the authentication
        ''' phase, and WriteDeviceInfo may still switch m_CreateUserBoxAuto off for the run.
        ''' </summary>
        Public Sub New(ByVal _TargetDevice As CDevice, ByVal _LogFolder As String, ByVal _DataFolder As String, _
                       ByVal _CryptoKey As String, ByVal _CreateUserBoxAuto As Boolean, ByVal _BoxNameToUserName As Boolean)
            MyBase.New(_LogFolder, _DataFolder)
            m_CryptoKey = _CryptoKey
            Me.m_targetDevice = _TargetDevice.Copy
            m_CreateUserBoxAuto = _CreateUserBoxAuto
            m_BoxNameToUserName = _BoxNameToUserName
        End Sub

        Public Event OnProgress(ByVal percentage As Integer)
        ''' <summary>
        ''' Device handed back through the Device property. Execute sets it to a copy of the target
        ''' taken before the write and, only on success, replaces its sections with the data read
        ''' back from the device.
        ''' </summary>
        Private m_ResultDevice As CDevice
        Private m_CryptoKey As String
        ''' <summary>
        ''' Set by the authentication phase from isModifiedOperationLevel. The address phase reads
        ''' it to decide whether a differing address configuration is tolerated, so it keeps its
        ''' initial False when authentication is not part of the load, because WriteAddressData runs
        ''' after the authentication phase.
        ''' </summary>
        Private IsModedOperation As Boolean = False
        ''' <summary>
        ''' Exists only while a package write is running. Both package methods create it, register
        ''' the two report callbacks on it, and set it back to Nothing in their Finally blocks.
        ''' </summary>
        Private m_DevReqManager As DevReqManager
        ''' <summary>
        ''' Completion flag for a package write. It is cleared before the callbacks are registered
        ''' and set by DevRptCallBack when the report carrying FILEID_LAST arrives, which ends the
        ''' polling loop early.
        ''' </summary>
        Private m_ReceivedRptCallback As Boolean = False
        ''' <summary>
        ''' Multiplied by 1000 before being passed to SetCallBackTimeout, so 600 becomes 600000.
        ''' </summary>
        Private Const CALLBACK_TIMEOUT As Integer = 600

#Region "実行処理"
        ''' <summary>
        ''' シーケンスの実行処理
        ''' </summary>
        Public Sub Execute() Implements IComExecutable.Execute

            Try
                ' Lets pending window messages be processed before the long blocking write starts
                ' on this thread.
                System.Windows.Forms.Application.DoEvents()
                RaiseEvent NextProgress(10.0)
                If m_targetDevice Is Nothing Then
                    m_ExecuteResult = False
                End If

                ' The result device starts as a copy of the pre-write target. On failure callers
                ' still get a complete device object, only without the re-read sections, and
                ' m_ExecuteResult then holds the value returned by WriteDeviceInfo.
                m_ResultDevice = m_targetDevice.Copy
                '端末詳細データの書込み
                m_ExecuteResult = WriteDeviceInfo(m_targetDevice, m_DeviceManagementInfo)
                RaiseEvent NextProgress(100.0)
                ' On success the sections WriteDeviceInfo refreshed are copied from DeviceDataB02
                ' into the result. Authentication and address data are copied only when isDoLoad
                ' reports their function selected, which matches the phases that actually wrote
                ' and re-read them.
                If m_ExecuteResult = True Then
                    m_ResultDevice.AdminDeviceInfo = m_targetDevice.AdminDeviceInfo.Copy
                    m_ResultDevice.DeviceDataB02.DeviceAdminSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy()
                    If isDoLoad(m_DeviceManagementInfo, CEnumDefine.EFunction.AUTH) = True Then
                        m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy()
                    End If
                    If (isDoLoad(m_DeviceManagementInfo, CEnumDefine.EFunction.ADDRESS) = True) Then
                        m_ResultDevice.DeviceDataB02.Address = m_targetDevice.DeviceDataB02.Address.Copy()
                    End If
                    m_ResultDevice.DeviceDataB02.DeviceBox = m_targetDevice.DeviceDataB02.DeviceBox.Copy()

                    ' The result's DeviceData becomes a copy of DeviceDataB02, so the edited data
                    ' is replaced by the state read back from the device. The cache file is then
                    ' written from the target device under the data folder, using the crypto key.
                    m_ResultDevice.DeviceData = m_targetDevice.DeviceDataB02.Copy()
                    CLocalFileConctol.SaveToCacheFile(m_targetDevice, m_DataFolder, m_DeviceManagementInfo, m_CryptoKey)
                End If
            Catch ex As Exception
            Finally
                ' TakEnd is raised from Finally, so listeners learn that the sequence ended
                ' whether it succeeded, failed or threw. Exceptions here are swallowed, and only
                ' ExecuteResult and the error properties report the outcome.
                RaiseEvent TakEnd()
            End Try
        End Sub
        ''' <summary>
        ''' 端末詳細データの書込み
        ''' </summary>
        Public Function WriteDeviceInfo(_Device As CDevice, _
                                        ByVal m_DeviceManagementInfo As CDeviceManagementInfo) As Boolean
            ' Rebinding m_targetDevice lets a caller other than Execute write a different device.
            ' When called from Execute it is the same object.
            m_targetDevice = _Device

            ' Copies of DeviceDataB01 and DeviceData are stored in the inherited before and after
            ' fields before anything is sent to the device.
            m_BeforeDeviceData = m_targetDevice.DeviceDataB01.Copy
            m_AfterDeviceData = m_targetDevice.DeviceData.Copy

            ' LastError is reset so the Catch and the Finally below can tell whether a specific
            ' failure code was already recorded by a step.
            LastError = ESDKLIBERROR.NO_ERROR
            ' The parameter has the same name as the field, so Me. is needed to store it where
            ' Connect, the phases and the callback's host address lookup read it.
            Me.m_DeviceManagementInfo = m_DeviceManagementInfo
            RaiseEvent NextProgress(20.0)

            ' bolDevIsLockKey and bolIsLogin record how far setup got, so the Finally block undoes
            ' only what was done: it unlocks only if the lock was taken and logs out only if login
            ' succeeded.
            Dim bolIsConnected As Boolean = False
            Dim bolDevIsLockKey As Boolean = False
            Dim bolIsLogin As Boolean = False

            Dim auditLogStatus As EAuditLogStatus

            Try
                ' Setup runs in a fixed order: connect, log in, read common admin data, lock, then
                ' check the audit log. Each failure returns False with its own LastError, except
                ' GetAdminDataCommon, whose failure leaves LastError as that call set it.
                If Me.Connect(Me.m_DeviceManagementInfo) = False Then
                    Me.LastError = ESDKLIBERROR.CONNECT
                    Return False
                End If
                bolIsConnected = True
                If Me.Login = False Then
                    Me.LastError = ESDKLIBERROR.LOGIN
                    Return False
                End If
                bolIsLogin = True
                ' A non-zero AFTER_LOGIN_WAIT pauses the thread here after login, and again after
                ' unlock and after logout in the Finally block.
                If AFTER_LOGIN_WAIT <> 0 Then
                    System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                End If


                '管理者情報、国別、ネットワーク共通情報、ユーザー認証/部門管理設定,ストレージ管理設定,サポート機能情報の取得
                If Not GetAdminDataCommon() Then Return False

                'ユーザーボックス作成の可否判定
                If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.IsPasswordAgreement() OrElse _
                   Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled Then
                    ' Automatic private-box creation is turned off for this run when the
                    ' password-agreement security setting is on or no HDD is installed, whatever
                    ' value the constructor received.
                    m_CreateUserBoxAuto = False
                End If

                '端末のロック
                If Not Me.EnterDeviceLock() Then
                    Me.LastError = ESDKLIBERROR.DEVICE_LOCK
                    Return False
                End If
                ' From here on the Finally block releases the device lock.
                bolDevIsLockKey = True

                '監査ログの状態を取得
                If Not GetAuditLogStatus(auditLogStatus) Then
                    ' A failed audit log status read is reported as GET_SUPPORTFUNCTION.
                    Me.LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    Return False
                End If

                'フルなら上書き以外不可
                If (auditLogStatus = EAuditLogStatus.Full) Then
                    ' A full audit log stops the write before anything is sent, with USER_CANCEL.
                    Dim oMessageBox As New CMessageBox
                    ' While the dialog is shown, progress is paused and the parent form disabled.
                    ' Parent must be set before this path runs, because both helpers set
                    ' m_Parent.Enabled.
                    progressSuspend()
                    CMessageBox.ShowError(m_Parent, "ERROR_LOG_FULL")
                    progressResume()
                    Me.LastError = ESDKLIBERROR.USER_CANCEL
                    Return False
                End If

                ' A nearly full audit log asks the user. Answering No cancels with USER_CANCEL;
                ' any other answer resumes progress and continues the write.
                If (auditLogStatus = EAuditLogStatus.NearFull) Then
                    Dim oMessageBox As New CMessageBox
                    'ダイアログを出している間は進捗を無効にする
                    progressSuspend()
                    If CMessageBox.ShowYesNoWarning(m_Parent, "WARNING_LOG_NEARFULL") = Windows.Forms.DialogResult.No Then
                        progressResume()
                        Me.LastError = ESDKLIBERROR.USER_CANCEL
                        Return False
                    End If
                    progressResume()
                End If

                ' Progress reaches 40 before the first write, 50 before authentication and 90
                ' before the address book; the Finally block raises 100.
                RaiseEvent NextProgress(40.0)

                '管理者情報,国別,ネットワーク共通情報の書込み
                If Me.m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.ADMIN) = True Then
                    ' Admin data is written only when the ADMIN function is selected, and is read
                    ' back right away so the later phases work with the post-write admin settings.
                    If WriteAdminData() = False Then Return False
                    '書込み後の最新の管理者の情報をm_DeviceManagementInfo.m_DeviceDataに格納し直す
                    If GetAdminData() = False Then Return False
                End If

                'デバイスプロパティのロード
                Dim sequenceType As Type = Me.GetType()
                ' Reflection subscribes OnNextDevice to the NowExcutingStatus event found on the
                ' runtime type, so status text raised by that event is forwarded as NextDevice.
                ' GetMethod by name finds only public methods, which is why OnNextDevice is
                ' Public.
                Dim statusEvent As System.Reflection.EventInfo = sequenceType.GetEvent("NowExcutingStatus")
                Dim handlerType As Type = statusEvent.EventHandlerType
                Dim handlerMethod As System.Reflection.MethodInfo = GetType(CDetailInfoWriteSequence).GetMethod("OnNextDevice")
                Dim handler As [Delegate] = [Delegate].CreateDelegate(handlerType, Me, handlerMethod)
                Dim addMethod As System.Reflection.MethodInfo = statusEvent.GetAddMethod()
                Dim args As Object() = New Object() {handler}
                ' Invoking the event's add method is the reflective equivalent of AddHandler on
                ' that event.
                addMethod.Invoke(Me, args)

                RaiseEvent NextProgress(50.0)
                ' Authentication is written only if something changed: the whole Authentication
                ' differs from DeviceDataB02, a user or track is flagged Appended, or the
                ' operation level was modified. With no change only GetAuthData runs, which still
                ' refreshes the data.
                If Me.m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.AUTH) = True Then
                    '認証関連データ書込み
                    Dim bolRtn As Boolean = False
                    If Not (Me.m_targetDevice.DeviceData.Authentication.Equals(Me.m_targetDevice.DeviceDataB02.Authentication)) Then
                        bolRtn = True
                        ' Forcing the setting's EditFlag to Registered makes WriteAuthData also
                        ' write the permanent authentication setting, which it does only for a
                        ' Registered setting.
                        If Me.m_targetDevice.DeviceData.Authentication.AuthSetting.EditFlag <> DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered Then
                            Me.m_targetDevice.DeviceData.Authentication.AuthSetting.EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered
                        End If
                    End If
                    If Not (bolRtn) Then
                        ' An empty UserCollection runs the loop zero times and leaves bolRtn
                        ' False, so the track check follows.
                        For i As Integer = 0 To Me.m_targetDevice.DeviceData.Authentication.UserCollection.Count - 1
                            If Me.m_targetDevice.DeviceData.Authentication.UserCollection(i).EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended Then
                                bolRtn = True
                            End If
                        Next
                    End If

                    If Not (bolRtn) Then
                        For i As Integer = 0 To Me.m_targetDevice.DeviceData.Authentication.TrackCollection.Count - 1
                            If Me.m_targetDevice.DeviceData.Authentication.TrackCollection(i).EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended Then
                                bolRtn = True
                            End If
                        Next
                    End If

                    If Not (bolRtn) Then
                        ' The operation-level check is the last test. WriteAuthData evaluates it
                        ' again and stores the result in IsModedOperation.
                        bolRtn = isModifiedOperationLevel()
                    End If

                    If (bolRtn) Then
                        If WriteAuthData() = False Then Return False

                        ' An empty NextDevice clears the status text once the phase is done.
                        RaiseEvent NextDevice("")
                    End If


                    '書込み後の最新の認証関連データをm_DeviceManagementInfo.m_DeviceDataに格納し直す
                    If GetAuthData() = False Then Return False
                End If

                'アドレス帳データの書込み
                RaiseEvent NextProgress(90.0)
                ' Once ADDRESS is selected the address write always runs; the change detection
                ' happens inside WriteAddressData through its delete and register lists. Because
                ' this runs after the authentication phase, WriteAddressData sees the
                ' IsModedOperation value set there.
                If Me.m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.ADDRESS) = True Then

                    If WriteAddressData() = False Then Return False

                    RaiseEvent NextDevice("")
                    '書込み後の最新の情報をm_DeviceManagementInfo.m_DeviceDataに格納し直す
                    If GetAddressData() = False Then Return False
                    ' TSI and fax permanent settings are read again as well, because
                    ' WriteAddressData may have written them.
                    If GetDevicePermanentSetting_Tsi() = False Then Return False
                    If GetDevicePermanentSetting_Fax() = False Then Return False
                End If

                '必要情報の再取得
                '端末のボックス共通情報の取得
                If GetBoxConfiguration() = False Then
                    ' A failed box configuration read is reported as GET_BOX_CONFIG. The box
                    ' configuration and the user box list are read again on every successful run,
                    ' because both phases may have created boxes.
                    Me.LastError = ESDKLIBERROR.GET_BOX_CONFIG
                    Return False
                End If

                'ユーザーボックス情報の取得
                If Not GetBoxData(Convert.ToInt32(Me.m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) Then
                    ' GetBoxData is asked for as many user boxes as MaxNumberOfBox in the
                    ' configuration just read. No LastError is assigned here when it fails.
                    Return False
                End If


                ' Box names in the Abbr entries and program keys are refreshed from the user box
                ' list just read. The step is skipped when that list is Nothing.
                If Not (Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList Is Nothing) Then

                    CAddressDataUtility.UpdateBoxNameForAddress(Me.m_targetDevice.DeviceDataB02.Address.AbbrCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    CAddressDataUtility.UpdateBoxNameForAddress(Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)

                End If
                ' True is returned only after every selected phase and the box re-read have
                ' succeeded.
                Return True

            Catch ex As Exception
                If Me.LastError = ESDKLIBERROR.NO_ERROR Then Me.LastError = ESDKLIBERROR.UNKNOWN
            Finally

                ' An exception in the main Try is swallowed and the function ends returning False,
                ' with UNKNOWN in LastError when no other code was set.
                RaiseEvent NextDevice("")
                ' Cleanup runs for every return path. Unlock comes before logout, each followed by
                ' the optional wait, and any exception during cleanup is swallowed so it cannot
                ' replace the function's result.
                Try
                    If LastError <> ESDKLIBERROR.NO_ERROR Then
                        ' The detailed request-layer error is fetched only when a failure code was
                        ' recorded.
                        Me.GetLastOpenApiError()
                    End If
                    RaiseEvent NextProgress(100.0)
                    If bolDevIsLockKey Then Me.ExitDeviceLock()
                    If AFTER_LOGIN_WAIT <> 0 Then
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If
                    If bolIsLogin Then Me.Logout()
                    If AFTER_LOGIN_WAIT <> 0 Then
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If
                    If Not (Me.myLogger Is Nothing) Then
                        ' The logger is closed at the end of each WriteDeviceInfo call.
                        ' LogFileName still reads its FileName afterwards.
                        Me.myLogger.Close()
                    End If
                    ' Forces a collection after the run's large lists have gone out of scope.
                    GC.Collect()
                Catch ex As Exception
                End Try
            End Try
        End Function
#End Region

        Public Function ConfirmAdmin(ByVal m_DeviceManagementInfo As CDeviceManagementInfo) As Boolean
        End Function

#Region "IComExecutable メンバ"
        ''' <summary>
        ''' Returns the result device. After Execute it holds the pre-write copy, updated with the
        ''' re-read sections only when the write succeeded.
        ''' </summary>
        Public Property Device() As DRADEVIO.bt.psa.v4.DataObjectV62.CDevice Implements IComExecutable.Device
            Get
                Return m_ResultDevice
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV62.CDevice)
                m_ResultDevice = value
            End Set
        End Property

        Private m_ExecuteResult As Boolean
        ''' <summary>
        ''' Holds the Boolean returned by WriteDeviceInfo during Execute.
        ''' </summary>
        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                Return m_ExecuteResult
            End Get
        End Property

        ''' <summary>
        ''' Returns the fault code of the last non-ack response converted with CInt, or -1 when no
        ''' fault was recorded.
        ''' </summary>
        Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                If m_Fault IsNot Nothing Then
                    Return CInt(m_Fault.faultcode)
                Else
                    Return -1
                End If
            End Get
            Set(ByVal Value As Integer)
                m_Fault.faultcode = CStr(Value)
            End Set
        End Property

        Public Property LastErrorInfo() As CSdkSequence.ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                Return m_LastError
            End Get
            Set(ByVal Value As CSdkSequence.ESDKLIBERROR)
                m_LastError = Value
            End Set
        End Property

        Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                ' With no fault recorded a single space is returned, not an empty string.
                If m_Fault Is Nothing Then
                    Return " "
                End If
                Return m_Fault.faultstring
            End Get
            Set(ByVal Value As String)
                m_Fault.faultstring = Value
            End Set
        End Property

        Private m_Parent As Windows.Forms.Form
        ''' <summary>
        ''' Owner form for the audit log dialogs, and also the form that progressSuspend disables
        ''' while they are shown.
        ''' </summary>
        Public Property Parent() As System.Windows.Forms.Form Implements IComExecutable.Parent
            Get
                Return m_Parent
            End Get
            Set(ByVal Value As System.Windows.Forms.Form)
                m_Parent = Value
            End Set
        End Property

        Public Event PauseProgress(ByVal bolIsPause As Boolean) Implements IComExecutable.PauseProgress
        Public Event TakEnd() Implements IComExecutable.TakEnd

        ''' <summary>
        ''' PauseProgress(False) is raised before the form is disabled. progressResume reverses both
        ''' steps in the opposite order: it enables the form first, then raises PauseProgress(True).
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
        ''' Execute passes this to WriteDeviceInfo. Its load settings decide which phases run, and
        ''' its HostAddress identifies the device whose callback reports are accepted.
        ''' </summary>
        Public Property DeviceManagementInfo() As CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
            Set(ByVal value As CDeviceManagementInfo)
                m_DeviceManagementInfo = value
            End Set
        End Property

        ''' <summary>
        ''' Percentages are raised at fixed points: 10 at the start of Execute; 20, 40, 50 and 90
        ''' during WriteDeviceInfo; and 100 both in its Finally block and after it returns.
        ''' </summary>
        Public Event NextProgress(ByVal percentage As Double) Implements IComExecutable.NextProgress
#End Region

        ''' <summary>
        ''' True only when the function is selected and its load option is DEVICE_LOAD. isDoLoad
        ''' below checks only the selection.
        ''' </summary>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo, _
                                  ByVal _Function As CEnumDefine.EFunction) As Boolean
            Dim loadConfig As CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
            If loadConfig.DoLoad = True AndAlso (loadConfig.LoadOption = CEnumDefine.ELoadOption.DEVICE_LOAD) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Used by Execute to decide which optional sections, authentication and address, are
        ''' copied into the result device.
        ''' </summary>
        Private Function isDoLoad(ByVal _DeviceManagementInfo As CDeviceManagementInfo, _
                                  ByVal _Function As CEnumDefine.EFunction) As Boolean
            Dim loadConfig As CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
            If loadConfig.DoLoad = True Then
                Return True
            End If
            Return False
        End Function

        Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                ' An empty string is returned when no logger exists.
                If myLogger Is Nothing Then Return ""
                Return myLogger.FileName
            End Get
        End Property

#Region "認証関連データ"
        ''' <summary>
        ''' 認証関連データの書込み
        ''' </summary>
        Protected Function WriteAuthData() As Boolean
            ' The authentication device method decides which credential lists are prepared.
            ' BiometricAuth prepares the biometric lists, CardAuth the IC card lists, and any
            ' other value neither.
            Dim bolIsBioMetric As Boolean = False
            Dim bolIsIcCard As Boolean = False

            ' The authentication data is read from the device first, so the conflict checks below
            ' compare against the device's current state.
            If Not Me.GetAuthData() Then Return False
            If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod = "BiometricAuth" Then
                bolIsBioMetric = True
            End If
            If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod = "CardAuth" Then
                bolIsIcCard = True
            End If

            ' If the AuthSetting in DeviceDataB02 no longer matches the one in DeviceDataB01, the
            ' write stops with CONFLICT_AUTHDATA before anything is sent.
            If Not (Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.Equals(Me.m_targetDevice.DeviceDataB01.Authentication.AuthSetting)) Then
                Me.LastError = ESDKLIBERROR.CONFLICT_AUTHDATA
                Return False
            End If

            ' When the device reports a simple authentication or track mode other than None, the
            ' edited AuthSetting must have the same mode according to
            ' IsSameAuthModeForDetailWrite; otherwise the write stops with
            ' CONFLICT_AUTHMODE_CHANGE.
            If (Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode <> CAuthSetting.EAuthModeSimple.None) OrElse _
                (Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleTrackMode <> CAuthSetting.ETrackModeSimple.None) Then
                '【設定拡張処理】書込み前の端末状態に認証モードの変更があるなら、中断させる
                If Not (Me.m_targetDevice.DeviceData.Authentication.AuthSetting.IsSameAuthModeForDetailWrite(Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting)) Then
                    Me.LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                    Return False
                End If
            End If

            Dim bolIsRegistUserData As Boolean = True
            If Me.m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer() Then
                bolIsRegistUserData = False
            End If

            Dim appendUserList As CUserInfoCollection
            Dim registerUserList_Bio As CUserInfoCollection = Nothing
            Dim deleteUserList_Bio As CUserInfoCollection = Nothing

            Dim registerUserList_IcCard As CUserInfoCollection = Nothing
            Dim deleteUserList_IcCard As CUserInfoCollection = Nothing

            Dim registPublicUserSetting As CUserInfo
            Dim trackList As CTrackInfoCollection
            Dim userList As CUserInfoCollection
            Dim deleteUserList As CUserInfoCollection
            Dim deleteTrackList As CTrackInfoCollection
            Dim createBoxList As CUserBoxList
            Try
                '登録ユーザーリストの作成（バスワード有のデータは省く）
                userList = CAuthDataUtility.CreateRegistUserList(Me.m_targetDevice)
                ' CAuthDataUtility builds every list from the target device: the users and tracks
                ' to register, the public user setting, the users being appended, and further down
                ' the users and tracks to delete.
                registPublicUserSetting = CAuthDataUtility.CreateRegistPublicUserSetting(m_targetDevice)
                trackList = CAuthDataUtility.CreateRegistTrackList(Me.m_targetDevice)
                appendUserList = CAuthDataUtility.CreateAppendUserList(Me.m_targetDevice)
                If (bolIsBioMetric) Then
                    ' Biometric lists are prepared only for the Au102 device type, compared
                    ' without regard to case by upper-casing both sides. For any other type they
                    ' stay Nothing even when the method is biometric.
                    If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType.ToUpper.Equals("Au102".ToUpper) Then
                        registerUserList_Bio = CAuthDataUtility.CreateBiometricRegiserUserList_Au102(Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection, userList)
                        deleteUserList_Bio = CAuthDataUtility.CreateBiometricDeleteUserList_Au102(Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection, userList)
                    End If
                End If

                If bolIsIcCard Then
                    ' The IC card register and delete lists are derived from the device's current
                    ' users and the full register list, before that list is rebuilt without IC
                    ' card data.
                    registerUserList_IcCard = CAuthDataUtility.CreateIcCardRegiserUserList(Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection, userList)
                    deleteUserList_IcCard = CAuthDataUtility.CreateIcCardDeleteUserList(Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection, userList)
                End If

                '消去対象ユーザーリストの作成
                deleteUserList = CAuthDataUtility.CreateDeleteUserList(Me.m_targetDevice)
                '消去対象トラックリスト作成
                deleteTrackList = CAuthDataUtility.CreateDeleteTrackList(Me.m_targetDevice)

                ' The package path is chosen when an HDD is installed, FileWriteCount is not -1,
                ' and any one list exceeds it. For example, with FileWriteCount 1000 and 1200
                ' users to register, the whole phase goes through WriteAuthDataByPackage and its
                ' result is returned directly. A value of -1 turns the package path off.
                Dim fileMax As Integer = FileWriteCount
                If (Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled AndAlso fileMax <> -1) Then
                    '対象データ総件数の方がMAX件数より多いならパッケージ化する
                    If userList.Count > fileMax _
                        OrElse trackList.Count > fileMax _
                        OrElse appendUserList.Count > fileMax _
                        OrElse deleteUserList.Count > fileMax _
                        OrElse deleteTrackList.Count > fileMax Then

                        Return WriteAuthDataByPackage(bolIsBioMetric, bolIsIcCard)
                    End If
                End If

                ' The register list is rebuilt without IC card data only after the size check, so
                ' that check counts the full list.
                userList.Clear()
                userList = CAuthDataUtility.CreateRegistUserListOmitIcCard(Me.m_targetDevice)

                'ユーザー認証方法、セキュリティーポリシー、IDと暗証番号の入力を促すメッセージの書き込み
                If Me.m_targetDevice.DeviceData.Authentication.AuthSetting.EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered Then
                    ' The permanent authentication setting is written only when the edited setting
                    ' is flagged Registered, which WriteDeviceInfo forces when the Authentication
                    ' data differs from the device's.
                    If Me.WriteDevicePermanentSetting_Authentication() = False Then
                        Me.LastError = ESDKLIBERROR.SET_AUTHSETTING
                        Return False
                    End If
                End If
                'バックアップ送信
                Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting = Me.m_targetDevice.DeviceData.Authentication.AuthSetting.Copy()

                'パブリックユーザーの登録
                If (Me.isPublicOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting)) Then
                    ' A failed public user write records SET_AUTHSETTING and stops the
                    ' sequence with False.
                    If Not Me.WritePublicUser() Then
                        Me.LastError = ESDKLIBERROR.SET_AUTHSETTING
                        Return False
                    End If
                End If

                '認証関連の削除
                If Me.DeleteTrack(deleteTrackList) = False Then
                    ' Deletions come before additions: tracks are deleted before tracks are
                    ' written, and users are deleted before users are registered.
                    Me.LastError = ESDKLIBERROR.DELETE_TRACK
                    Return False
                End If

                '認証関連データの登録
                If (Me.isTrackManagementOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting)) Then
                    ' With track management on, existing tracks are updated before new ones are
                    ' appended, and then the counters of the listed tracks are cleared.
                    If Me.WriteTrackSettingForUpdate(trackList) = False Then
                        Me.LastError = ESDKLIBERROR.SET_TRACK
                        Return False
                    End If
                    If Me.WriteTrackSettingForAppend(trackList) = False Then
                        Me.LastError = ESDKLIBERROR.SET_TRACK
                        Return False
                    End If

                    'CE-OSカウンタクリア
                    If Me.ClearTrackCounter(trackList) = False Then
                        Me.LastError = ESDKLIBERROR.SET_TRACK_COUNTER_CLEAR
                        Return False
                    End If
                End If
                '削除用ユーザーリストが空出ない場合は、全ユーザーデータの削除
                If Me.DeleteUserAuthSetting(deleteUserList) = False Then
                    ' The user delete list is processed whether or not user authentication stays
                    ' on.
                    Me.LastError = ESDKLIBERROR.DELETE_USER
                    Return False
                End If

                ' Users, their counters and their credential data are written only while user
                ' authentication is on.
                If (Me.isUserAuthOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting)) Then

                    If (Me.isTrackManagementOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting)) Then
                        ' Links to tracks that are missing or to be deleted are cut before
                        ' the users are sent.
                        updateLinkTrackID(userList, m_targetDevice.DeviceData.Authentication.TrackCollection)
                    End If

                    'ユーザーデータの更新・追加
                    If Me.RegistUserAuthSetting(userList, Me.m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode) = False Then
                        ' RegistUserAuthSetting receives the edited authentication mode together
                        ' with the users.
                        Me.LastError = ESDKLIBERROR.SET_USERAUTH
                        Return False
                    End If

                    ' 実際の更新・追加で取られた認証IDを命令リストへ適用
                    If (bolIsBioMetric) Then
                        ' The auth numbers taken on the device are copied into the biometric or IC
                        ' card lists here. This must follow RegistUserAuthSetting, so the
                        ' credential data written below is attached to the right users.
                        CAuthDataUtility.UpdateAuthNo(userList, registerUserList_Bio)
                    End If
                    If (bolIsIcCard) Then
                        CAuthDataUtility.UpdateAuthNo(userList, registerUserList_IcCard)
                    End If

                    ' Counters are cleared only for the users just registered.
                    If Me.ClearUserCounter(userList) = False Then
                        Me.LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER_CLEAR
                        Return False
                    End If

                    '生体情報
                    If (bolIsBioMetric) Then
                        ' Old biometric data is deleted before new data is written; the IC card
                        ' block below keeps the same order.
                        If Me.DeleteUserAuthData(deleteUserList_Bio) = False Then
                            Me.LastError = ESDKLIBERROR.DELETE_USERAUTH_DATA
                            Return False
                        End If
                        If Me.WriteUserAuthData(registerUserList_Bio, False) = False Then
                            Me.LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If
                    End If
                    'ICカード
                    If (bolIsIcCard) Then
                        If Me.DeleteUserAuthData(deleteUserList_IcCard) = False Then
                            Me.LastError = ESDKLIBERROR.DELETE_USERAUTH_DATA
                            Return False
                        End If
                        If Me.WriteUserAuthData(registerUserList_IcCard, False) = False Then
                            Me.LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If
                    End If
                End If

                ''#処理終了後にすべてのユーザーデータを再取得する
                Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()
                ' The user collection in DeviceDataB02 is emptied and read again, so it reflects
                ' the device after every change of this phase.
                If Me.GetUserAuthSetting() = False Then
                    Return False
                End If

                ' Private boxes are created from the appended user list only when automatic
                ' creation survived the checks in WriteDeviceInfo and the auth mode is not
                ' server-based. CreateRegistBoxList also receives DeviceDataB02's existing user
                ' boxes.
                If (Me.m_CreateUserBoxAuto AndAlso Not (Me.m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer())) Then
                    Dim registedUserList As ArrayList = New ArrayList
                    createBoxList = CAuthDataUtility.CreateRegistBoxList(appendUserList, Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, registedUserList)
                    If Me.CreatePrivateBox(createBoxList, Me.m_BoxNameToUserName) = False Then
                        Me.LastError = ESDKLIBERROR.CREATE_BOX_PRIVATE
                        Return False
                    End If
                End If

                ''運用レベルの書き込み

                Me.IsModedOperation = Me.isModifiedOperationLevel()
                ' The operation level is written last, and the flag stays set for the address
                ' phase.
                If (Me.IsModedOperation) Then
                    If (Me.WriteOperationLevelSetting() = False) Then
                        Me.LastError = ESDKLIBERROR.GET_OPTION
                        Return False
                    End If
                End If
                Return True
            Finally
                ' Finally drops the list references and clears the status text on every exit,
                ' including the early return into the package path.
                userList = Nothing
                registPublicUserSetting = Nothing
                trackList = Nothing
                createBoxList = Nothing

                registerUserList_Bio = Nothing
                deleteUserList_Bio = Nothing
                registerUserList_IcCard = Nothing
                deleteUserList_IcCard = Nothing

                deleteUserList = Nothing
                deleteTrackList = Nothing
                appendUserList = Nothing

                RaiseEvent NextDevice("")
            End Try
        End Function
        ''' <summary>
        ''' 書込み時に存在しないトラックへのユーザーの紐づけを切る
        ''' </summary>
        Private Sub updateLinkTrackID(ByVal userList As CUserInfoCollection, _
                                      ByVal trackList As CTrackInfoCollection)
            ' If either list is Nothing, the users are left unchanged.
            If userList Is Nothing Then Return
            If trackList Is Nothing Then Return
            Dim tarTrack As CTrackInfo = Nothing
            Dim tarUser As CUserInfo = Nothing

            Dim j As Integer
            ' Example: a user linked by TrackName to a track whose EditFlag is Deleted, or to a
            ' name not found in trackList, ends up with both TrackName and TrackID empty. A user
            ' linked to an existing track that is not marked Deleted keeps both values.
            For j = 0 To userList.Count - 1
                tarUser = userList(j)
                tarTrack = Nothing
                '既存の紐づけのチェック
                If (Me.isGoodKey(tarUser.AuthUserSetting.TrackName)) Then
                    ' TrackName takes priority when it is a usable key. The numeric TrackID is
                    ' used only when no usable name is set and it passes isGoodId, after
                    ' conversion with Convert.ToInt32.
                    tarTrack = trackList.ItemByTrackName(tarUser.AuthUserSetting.TrackName)
                ElseIf (Me.isGoodKey(tarUser.AuthUserSetting.TrackID) AndAlso Me.isGoodId(tarUser.AuthUserSetting.TrackID)) Then
                    tarTrack = trackList.ItemByTrackID(Convert.ToInt32(tarUser.AuthUserSetting.TrackID))
                End If

                '書き込み時に存在しないユーザーなら、紐づけを切る
                If tarTrack Is Nothing OrElse tarTrack.EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Deleted Then
                    ' The user keeps its link only to a track that exists and is not marked
                    ' for deletion.
                    tarUser.AuthUserSetting.TrackName = ""
                    tarUser.AuthUserSetting.TrackID = ""
                End If
            Next
        End Sub
#End Region

#Region "アドレス帳"
        ''' <summary>
        ''' Reads the device's address book first. It then stops with DEVICE_CINFIG_CONFLICT if the
        ''' Abbr, group Abbr or program key configuration differs from the device's, unless
        ''' IsModedOperation was set by the authentication phase.
        ''' </summary>
        Protected Function WriteAddressData() As Boolean
            If Not Me.GetAddressData() Then Return False
            If Not (Me.m_targetDevice.DeviceData.Address.AbbrConfiguration.Equals(Me.m_targetDevice.DeviceDataB02.Address.AbbrConfiguration)) Then
                ''#上書き書込みの場合は、端末に登録されている形態と同一の場合のみ上書きを行う
                If Not IsModedOperation Then
                    Me.LastError = ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
                    Return False
                End If
            End If
            If Not (Me.m_targetDevice.DeviceData.Address.GroupAbbrConfiguration.Equals(Me.m_targetDevice.DeviceDataB02.Address.GroupAbbrConfiguration)) Then
                ''#上書き書込みの場合は、端末に登録されている形態と同一の場合のみ上書きを行う
                If Not IsModedOperation Then
                    Me.LastError = ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
                    Return False
                End If
            End If
            If Not (Me.m_targetDevice.DeviceData.Address.ProgramKeyConfiguration.Equals(Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyConfiguration)) Then
                ''#上書き書込みの場合は、端末に登録されている形態と同一の場合のみ上書きを行う
                If Not IsModedOperation Then
                    Me.LastError = ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
                    Return False
                End If
            End If


            '#各アドレスデータの登録
            Dim fileMax As Integer
            Dim bolIsPackageWrite As Boolean = False
            Dim registAbbrList As CAbbrCollection
            Dim registGroupAbbrList As CGroupAbbrCollection
            Dim registProgramKeyList As CProgramKeyCollection
            Dim registAbbrSmimeList As CSMimeSettingList = Nothing
            Dim registPublicBoxList As CUserBoxList
            Dim registPublicProgramBoxList As CUserBoxList
            Dim deleteAbbrList As CAbbrCollection
            Dim deleteGroupAbbrList As CGroupAbbrCollection
            Dim deleteProgramKeyList As CProgramKeyCollection
            Dim deleteSmimeSettingList As CSMimeSettingList = Nothing

            ' The register lists come from the target device. The S/MIME add and delete lists are
            ' derived from them before any box IDs are filled in.
            registAbbrList = CAddressDataUtility.CreateRegistAbbrList(Me.m_targetDevice)     '# 登録対象アドレス帳番号、データのリスト
            registGroupAbbrList = CAddressDataUtility.CreateRegistGroupAbbrList(Me.m_targetDevice)   '# 登録対象グループアドレス帳番号、データのリスト
            registProgramKeyList = CAddressDataUtility.CreateRegistProgramKeyList(Me.m_targetDevice)  '# 登録対象プログラムキー番号、データのリスト

            ' getSetSmimeList indexes the device collections by entry number minus one, so entry
            ' numbers must start at 1 and match positions in DeviceDataB02's collections.
            getSetSmimeList(registAbbrList, registProgramKeyList, registAbbrSmimeList, deleteSmimeSettingList)

            ' Each link table maps a position in the public box list built from the registrations
            ' to the entry number that needs that box, so updateBoxId can write the box ID back
            ' after the boxes are created.
            Dim linkList1 As Hashtable = New Hashtable
            Dim linkList2 As Hashtable = New Hashtable

            registPublicBoxList = CAddressDataUtility.CreateCreatePublicBoxList(registAbbrList, linkList1)
            registPublicProgramBoxList = CAddressDataUtility.CreateCreatePublicBoxList(registProgramKeyList, linkList2)

            '<--- 削除するデータ群を作る --->
            deleteAbbrList = CAddressDataUtility.CreateDeleteAbbrList(Me.m_targetDevice)
            deleteGroupAbbrList = CAddressDataUtility.CreateDeleteGroupAbbrList(Me.m_targetDevice)
            deleteProgramKeyList = CAddressDataUtility.CreateDeleteProgramKeyList(Me.m_targetDevice)

            fileMax = FileWriteCount
            ' Same package rule as the authentication phase: an HDD is installed, FileWriteCount
            ' is not -1, and any of the six lists exceeds it.
            If (Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled AndAlso fileMax <> -1) Then
                If (deleteAbbrList.Count > fileMax OrElse _
                deleteGroupAbbrList.Count > fileMax OrElse _
                deleteProgramKeyList.Count > fileMax OrElse _
                registAbbrList.Count > fileMax OrElse _
                registGroupAbbrList.Count > fileMax OrElse _
                registProgramKeyList.Count > fileMax) Then
                    ' In the package path, public boxes are created and their IDs written into the
                    ' register lists before WriteAddressDataByPackage sends them. A failed
                    ' creation returns CREATE_BOX_PUBLIC.
                    If (registPublicBoxList.Count > 0) Then
                        If (CreatePublicBox(registPublicBoxList)) Then
                            updateBoxId(registAbbrList, registPublicBoxList, linkList1)
                        Else
                            LastError = ESDKLIBERROR.CREATE_BOX_PUBLIC
                            Return False
                        End If
                    End If
                    If (registPublicProgramBoxList.Count > 0) Then
                        If (CreatePublicBox(registPublicProgramBoxList)) Then
                            updateBoxId(registProgramKeyList, registPublicProgramBoxList, linkList2)
                        Else
                            LastError = ESDKLIBERROR.CREATE_BOX_PUBLIC
                            Return False
                        End If
                    End If

                    ' TSI and fax settings are written outside the package, each only when its
                    ' isModified check reports a change.
                    If (Not WriteAddressDataByPackage(registAbbrList, registProgramKeyList)) Then Return False

                    If (Me.isModifiedTsiSetting()) Then
                        If Not (Me.WriteTsiSetting()) Then
                            Me.LastError = ESDKLIBERROR.GET_OPTION
                            Return False
                        End If
                    End If

                    If (Me.isModifiedFaxSetting()) Then
                        If Not (Me.WriteFaxSetting()) Then
                            Me.LastError = ESDKLIBERROR.SET_PERMANENTFAX
                            Return False
                        End If
                    End If

                    ' Marks the package path as done so the direct writes below are skipped.
                    ' Program page names and scan settings are still handled for both paths.
                    bolIsPackageWrite = True

                End If

            End If

            If Not bolIsPackageWrite Then
                ' Direct path order: S/MIME deletions; program key, group and Abbr deletions;
                ' public boxes; Abbr entries and their photos; groups; program keys; TSI and fax
                ' settings; and S/MIME additions last.
                If Not Me.DeleteAbbrSmime(deleteSmimeSettingList) Then
                    Me.LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
                    Return False
                End If

                If Not Me.DeleteProgramKey(deleteProgramKeyList) Then
                    Me.LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
                    Return False
                End If

                If Not Me.DeleteGroupAbbr(deleteGroupAbbrList) Then
                    Me.LastError = ESDKLIBERROR.DELETE_GROUP_ABBR
                    Return False
                End If

                If Not Me.DeleteAbbr(deleteAbbrList) Then
                    Me.LastError = ESDKLIBERROR.DELETE_ABBR
                    Return False
                End If
                '<--- ボックス登録を行う --->
                If (registPublicBoxList.Count > 0) Then
                    ' Boxes are created before RegistAbbr, so the box IDs assigned by the device
                    ' are already in the entries being registered.
                    If (CreatePublicBox(registPublicBoxList)) Then
                        updateBoxId(registAbbrList, registPublicBoxList, linkList1)
                    Else
                        LastError = ESDKLIBERROR.CREATE_BOX_PUBLIC
                        Return False
                    End If
                End If
                If (registPublicProgramBoxList.Count > 0) Then
                    If (CreatePublicBox(registPublicProgramBoxList)) Then
                        updateBoxId(registProgramKeyList, registPublicProgramBoxList, linkList2)
                    Else
                        LastError = ESDKLIBERROR.CREATE_BOX_PUBLIC
                        Return False
                    End If
                End If

                If Not Me.RegistAbbr(registAbbrList) Then
                    Me.LastError = ESDKLIBERROR.REGIST_ABBR
                    Return False
                End If

                ' Photo data is written after the Abbr entries it belongs to, and a failure is
                ' reported as REGIST_ABBR.
                If Not Me.WriteAbbrPhotoData(registAbbrList) Then
                    Me.LastError = ESDKLIBERROR.REGIST_ABBR
                    Return False
                End If

                If Not Me.RegistGroupAbbr(registGroupAbbrList) Then
                    Me.LastError = ESDKLIBERROR.REGIST_GROUPABBR
                    Return False
                End If

                If Not Me.RegistProgramKey(registProgramKeyList) Then
                    Me.LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                    Return False
                End If

                If (Me.isModifiedTsiSetting()) Then
                    If Not (Me.WriteTsiSetting()) Then
                        Me.LastError = ESDKLIBERROR.GET_OPTION
                        Return False
                    End If
                End If

                If (Me.isModifiedFaxSetting()) Then
                    If Not (Me.WriteFaxSetting()) Then
                        Me.LastError = ESDKLIBERROR.SET_PERMANENTFAX
                        Return False
                    End If
                End If


                If Not Me.WriteAbbrSmime(registAbbrSmimeList) Then
                    Me.LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                    Return False
                End If
            End If
            ' Program page names are written when changed, whichever path ran.
            If (Me.isModifiedProgramPageName() = True) Then
                If Not (Me.WriteProgramPageName()) Then
                    Me.LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                    Return False
                End If
            End If

            ' Scan settings are written in full whenever the edited scan setting differs from the
            ' one in DeviceDataB02.
            If (Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.Equals(Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan) = False) Then
                '#デバイススキャン設定の全書き込み
                If Not (Me.WriteAbbrScanSetting()) Then
                    Me.LastError = ESDKLIBERROR.REGIST_SCANSETTING
                    Return False
                End If
            End If
            Return True
        End Function
        ''' <summary>
        ''' For each link, takes the box at that position in boxList and copies its BoxID into the
        ''' box mode of the Abbr entry with the linked number. For example, a link from 0 to "12"
        ''' sets Abbr 12's BoxID to boxList(0).BoxID. A box list that is Nothing or empty leaves the
        ''' entries unchanged.
        ''' </summary>
        Private Sub updateBoxId(ByVal list As CAbbrCollection, _
                                ByVal boxList As CUserBoxList, _
                                ByVal linkList As Hashtable)
            Dim boxLinkList As Hashtable = New Hashtable
            If Not (boxList Is Nothing) Then
                If boxList.Count = 0 Then Return

                Dim boxInfo As CBoxInfo
                Dim registData As CAbbr
                Dim abbrNo As String
                Dim boxNumber As Integer
                For Each boxNumber In linkList.Keys
                    boxInfo = boxList(boxNumber)
                    abbrNo = Convert.ToString(linkList(boxNumber))
                    registData = list.ItemByAbbrNo(abbrNo)
                    registData.SendConfiguration.AddressInfo.BoxMode.BoxID = boxInfo.BoxID

                Next
            End If
        End Sub

        ''' <summary>
        ''' Program key counterpart of the overload above; it looks entries up by key number instead
        ''' of Abbr number.
        ''' </summary>
        Private Sub updateBoxId(ByVal list As CProgramKeyCollection, _
                                ByVal boxList As CUserBoxList, _
                                ByVal linkList As Hashtable)
            Dim boxLinkList As Hashtable = New Hashtable
            If Not (boxList Is Nothing) Then
                If boxList.Count = 0 Then Return

                Dim boxInfo As CBoxInfo
                Dim registData As CProgramKey
                Dim abbrNo As String
                Dim boxNumber As Integer
                For Each boxNumber In linkList.Keys
                    boxInfo = boxList(boxNumber)
                    abbrNo = Convert.ToString(linkList(boxNumber))
                    registData = list.ItemByKeyNo(abbrNo)
                    registData.SendConfiguration.AddressInfo.BoxMode.BoxID = boxInfo.BoxID

                Next
            End If
        End Sub

        ''' <summary>
        ''' Compares each entry to be registered with the device's entry of the same number; AbbrNo
        ''' or KeyNo minus one indexes DeviceDataB02's collection. An entry marked "Exist" whose
        ''' setting differs from the device's goes to the add list. An entry not marked "Exist"
        ''' whose device counterpart is marked goes to the delete list, carrying the device's
        ''' setting. Example: Abbr 5 marked Exist with an unchanged setting ends up in neither list.
        ''' </summary>
        Private Sub getSetSmimeList(ByVal abbrList As CAbbrCollection, ByVal pgrList As CProgramKeyCollection, ByRef addList As CSMimeSettingList, ByRef delList As CSMimeSettingList)

            Dim addCol As CSMimeSettingList = New CSMimeSettingList
            Dim delCol As CSMimeSettingList = New CSMimeSettingList
            Dim i As Integer
            For i = 0 To abbrList.Count - 1

                Dim data As CAddressInfo = m_targetDevice.DeviceDataB02.Address.AbbrCollection.Item(CInt(abbrList.Item(i).AbbrNo) - 1).SendConfiguration.AddressInfo
                If abbrList.Item(i).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
                    If Not (data.SmimeSetting.Equals(abbrList.Item(i).SendConfiguration.AddressInfo.SmimeSetting)) Then
                        addCol.Add(abbrList.Item(i).SendConfiguration.AddressInfo.SmimeSetting)
                    End If
                Else
                    If data.SmimeData = "Exist" Then
                        delCol.Add(data.SmimeSetting)
                    End If
                End If
                data = Nothing
            Next

            For i = 0 To pgrList.Count - 1
                Dim data As CAddressInfo = m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection.Item(CInt(pgrList.Item(i).KeyNo) - 1).SendConfiguration.AddressInfo
                If pgrList.Item(i).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
                    If Not (data.SmimeSetting.Equals(pgrList.Item(i).SendConfiguration.AddressInfo.SmimeSetting)) Then
                        addCol.Add(pgrList.Item(i).SendConfiguration.AddressInfo.SmimeSetting)
                    End If
                Else
                    If data.SmimeData = "Exist" Then
                        delCol.Add(data.SmimeSetting)
                    End If
                End If
                data = Nothing
            Next

            addList = addCol
            delList = delCol
        End Sub

        ''' <summary>
        ''' Abbr-only variant used by the package write, with the same add and delete rules as
        ''' getSetSmimeList.
        ''' </summary>
        Private Sub getSetAbbrSmimeListForPackage(ByVal abbrList As CAbbrCollection, ByRef addList As CSMimeSettingList, ByRef delList As CSMimeSettingList)

            Dim addCol As CSMimeSettingList = New CSMimeSettingList
            Dim delCol As CSMimeSettingList = New CSMimeSettingList
            Dim i As Integer
            For i = 0 To abbrList.Count - 1

                Dim data As DataObjectV62.Device.Address.Parameter.CAddressInfo = m_targetDevice.DeviceDataB02.Address.AbbrCollection.Item(CInt(abbrList.Item(i).AbbrNo) - 1).SendConfiguration.AddressInfo
                If abbrList.Item(i).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
                    If Not (data.SmimeSetting.Equals(abbrList.Item(i).SendConfiguration.AddressInfo.SmimeSetting)) Then
                        addCol.Add(abbrList.Item(i).SendConfiguration.AddressInfo.SmimeSetting)
                    End If
                Else
                    If data.SmimeData = "Exist" Then
                        delCol.Add(data.SmimeSetting)
                    End If
                End If
                data = Nothing
            Next

            addList = addCol
            delList = delCol
        End Sub

        ''' <summary>
        ''' Program key-only variant used by the package write, with the same add and delete rules.
        ''' </summary>
        Private Sub getSetProgramSmimeListForPackage(ByVal pgrList As CProgramKeyCollection, ByRef addList As CSMimeSettingList, ByRef delList As CSMimeSettingList)

            Dim addCol As CSMimeSettingList = New CSMimeSettingList
            Dim delCol As CSMimeSettingList = New CSMimeSettingList
            Dim i As Integer

            For i = 0 To pgrList.Count - 1
                Dim data As DataObjectV62.Device.Address.Parameter.CAddressInfo = m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection.Item(CInt(pgrList.Item(i).KeyNo) - 1).SendConfiguration.AddressInfo
                If pgrList.Item(i).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
                    If Not (data.SmimeSetting.Equals(pgrList.Item(i).SendConfiguration.AddressInfo.SmimeSetting)) Then
                        addCol.Add(pgrList.Item(i).SendConfiguration.AddressInfo.SmimeSetting)
                    End If
                Else
                    If data.SmimeData = "Exist" Then
                        delCol.Add(data.SmimeSetting)
                    End If
                End If
                data = Nothing
            Next

            addList = addCol
            delList = delCol
        End Sub

        Private Sub getDeleteSmimeList(ByVal abbrList As CAbbrCollection, ByVal pgrList As CProgramKeyCollection, ByRef delList As CSMimeSettingList)
        End Sub

        ''' <summary>
        ''' (仮)個人ボックスを公開ボックスへ変更
        ''' </summary>
        Public Function ChangeBoxTypeToPublic(ByVal oUserBoxList As CUserBoxList) As Boolean
            ' Sends one AppReqChangeUserBoxOwner request for each box whose attribute is Private,
            ' making it owned by the Public user. Boxes with other attributes are skipped. The
            ' loop stops at the first response that is not an ack, keeping its fault in m_Fault,
            ' and any exception also ends the function with False.
            Dim intRetryCount As Integer = 0
            Dim intTimeout As Integer = 1000
            Dim strPrefix As String
            Dim strSuffix As String
            ChangeBoxTypeToPublic = True
            ' The status prefix and suffix are built once from the resource message and the box
            ' count. Each converted box raises NextDevice with its one-based index placed between
            ' them.
            strPrefix = CResourceUtility.GetResourceMessage("ChangeUserBoxOwnerMsg") & oUserBoxList.Count & "/"
            strSuffix = "/" & oUserBoxList.Count

            Try
                For i As Integer = 0 To oUserBoxList.Count - 1
                    Dim oBox As CBoxInfo = oUserBoxList(i)
                    If oBox.ComInf.BoxAttribute.Attribute = "Private" Then
                        RaiseEvent NextDevice(strPrefix & (i + 1) & strSuffix)

                        ' The new owner is sent with TrackID 1, UserType and UserName Public, and
                        ' ServerIndex 1 for every box.
                        Dim strTrackId As String = "1"

                        Dim strRequest As String = _
                        String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>Public</UserType><UserName>Public</UserName><ServerIndex>1</ServerIndex><TrackID>{2}</TrackID></NewOwnerInfo><BoxInfo><BoxID>{3}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, strTrackId, oBox.BoxID)
                        ' The logged copy masks the auth key with asterisks so it does not reach
                        ' the XML log. An empty key skips the masking, since String.Replace
                        ' rejects an empty search string.
                        Dim strLogRequest As String = strRequest
                        If Not String.IsNullOrEmpty(m_AuthKey) Then
                            strLogRequest = strRequest.Replace(m_AuthKey, "********")
                        End If
                        myLogger.XmlLog("DetailInfoWriteSequence_ChangeBoxTypeToPublic_In", strLogRequest)
                        ' The request is sent with retry count 0 and timeout 1000, as set at the
                        ' top of the function.
                        Dim strResponse As String = m_Req.Request("AppReqChangeUserBoxOwner", _
                                                               intRetryCount, intTimeout, _
                                                               strRequest)
                        myLogger.XmlLog("DetailInfoWriteSequence_ChangeBoxTypeToPublic_Out", strResponse)
                        ' The raw response is kept in m_Response whether or not it is an ack.
                        Me.m_Response = strResponse
                        If CMessageUtility.IsAck(strResponse, m_MessageNamespace) = False Then
                            m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                            ChangeBoxTypeToPublic = False
                            log("ChangeBoxTypeToPublic", False, oBox.BoxID, "Public")
                            Return ChangeBoxTypeToPublic
                        Else
                            log("ChangeBoxTypeToPublic", True, oBox.BoxID, "Public")
                        End If
                    End If
                Next
            Catch ex As Exception
                ChangeBoxTypeToPublic = False
                log("ChangeBoxTypeToPublic", False, "Exception", "Public")
            End Try
        End Function

        Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice
        ''' <summary>
        ''' Relay attached by reflection in WriteDeviceInfo. It must stay Public and keep this
        ''' signature to be found by GetMethod and bound to the event's handler type.
        ''' </summary>
        Public Sub OnNextDevice(ByVal sStatus As String)
            RaiseEvent NextDevice(sStatus)
        End Sub

        ''' <summary>
        ''' Accumulated outcome of a package write, ANDed with every result report. In
        ''' WriteAuthDataByPackage a stall returns False directly instead of clearing this field.
        ''' </summary>
        Private m_PackageWriteResult As Boolean = False
        ''' <summary>
        ''' Stall countdown: set to 50 before polling, reset to 50 by every status report, and
        ''' decremented once per 3-second poll.
        ''' </summary>
        Private m_CountDownValue As Integer
        ''' <summary>
        ''' Target and executed counts for each kind of entry. The callback turns the number of
        ''' reported errors into an executed count as target minus errors; for example, 200 targeted
        ''' Abbr entries with 3 errors give 197.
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
        ''' Handles both package report kinds, but only for the target device, matched by IP
        ''' address. Result reports log each kind and its per-entry errors, and the one carrying
        ''' FILEID_LAST settles the outcome and ends the wait. Status reports show the entry being
        ''' processed and restart the stall countdown. All exceptions are swallowed so a malformed
        ''' report cannot escape into the callback manager.
        ''' </summary>
        Private Sub DevRptCallBack(ByVal sender As Object, ByVal e As DevReqCallbackArg)
            Dim rptCs As CDevRptSetPackageDataResult = New CDevRptSetPackageDataResult()
            Dim rptCs2 As CDevRptSetPackageDataStatus = New CDevRptSetPackageDataStatus()
            Dim retFlag As Boolean = False
            Dim strMsg As String = Nothing
            Dim executedCount As Integer
            Dim myHash As Hashtable = Nothing
            Dim myHash2 As Hashtable = Nothing

            Try
                If e.DeviceInfo.IPAddress.Equals(toIpAddress(Me.m_DeviceManagementInfo.HostAddress)) Then
                    If e.OpenAPIMsgName.Equals("DevRptSetPackageDataResult") Then
                        rptCs = CMessageUtility.SetDevRptSetPackageDataResult(e.OpenAPIMessage.OuterXml, Me.m_MessageNamespace)
                        ' FILEID_LAST marks the final result. Success ANDs True into the result,
                        ' which keeps any earlier failure; otherwise the result becomes False.
                        ' Setting m_ReceivedRptCallback then ends the wait loop.
                        If rptCs.FileID = FILEID_LAST Then  ' 全部受信
                            If rptCs.ResultInfo.Result = CResultInfo.ResultEnum.Success Then
                                Me.m_PackageWriteResult = Me.m_PackageWriteResult And True
                            Else
                                Me.m_PackageWriteResult = False
                            End If
                            Me.m_ReceivedRptCallback = True
                            Exit Try
                        Else
                            ' For intermediate result reports, strMsg and retFlag follow Success,
                            ' and a failure clears m_PackageWriteResult for the rest of the run.
                            If rptCs.ResultInfo.Result = CResultInfo.ResultEnum.Success Then
                                strMsg = "I"
                                retFlag = True
                            Else
                                strMsg = "E"
                                retFlag = False
                            End If
                            Me.m_PackageWriteResult = Me.m_PackageWriteResult And retFlag

                            Select Case rptCs.RequestItem
                                Case CDevRptSetPackageDataResult.RequestItemEnum.Abbr
                                    log("SetPackageDataResult", retFlag, GetMessageResource("Abbr"))
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("Abbr")))
                                    ' A missing error list counts as zero errors. Otherwise each
                                    ' error is logged: the resource text receives the entry ID as
                                    ' {0}, and the error code is appended in parentheses as {1}.
                                    If rptCs.ResultInfo.SetErrorList Is Nothing Then
                                        executedCount = 0
                                    Else
                                        executedCount = rptCs.ResultInfo.SetErrorList.Length
                                        Dim errobj As CSetErrorInfo
                                        For Each errobj In rptCs.ResultInfo.SetErrorList
                                            rptlog(String.Format(GetMessageResource("RegistAbbr") & "({1})", errobj.ID, errobj.SetErrorCode), False)
                                        Next
                                    End If

                                    ' Example: 150 targeted Abbr entries with 2 errors record 148
                                    ' executed.
                                    m_nAbbrExecutedCount = m_nAbbrTargetCount - executedCount

                                ' The S/MIME, biometric, card and user box reports only log and
                                ' raise status text; they update no counter.
                                Case CDevRptSetPackageDataResult.RequestItemEnum.AbbrSmime
                                    log("SetPackageDataResult", retFlag, GetMessageResource("AbbrSmime"))
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("AbbrSmime")))
                                    If rptCs.ResultInfo.SetErrorList Is Nothing Then
                                        executedCount = 0
                                    Else
                                        executedCount = rptCs.ResultInfo.SetErrorList.Length
                                        Dim errobj As CSetErrorInfo
                                        For Each errobj In rptCs.ResultInfo.SetErrorList
                                            rptlog(String.Format(GetMessageResource("WriteAbbrSmime") & "({1})", errobj.ID, errobj.SetErrorCode), False)
                                        Next
                                    End If

                                Case CDevRptSetPackageDataResult.RequestItemEnum.BiometricAuthData
                                    log("SetPackageDataResult", retFlag, GetMessageResource("UserAuthData"))
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("UserAuthData")))
                                    If rptCs.ResultInfo.SetErrorList Is Nothing Then
                                        executedCount = 0
                                    Else
                                        executedCount = rptCs.ResultInfo.SetErrorList.Length
                                        Dim errobj As CSetErrorInfo
                                        For Each errobj In rptCs.ResultInfo.SetErrorList
                                            rptlog(String.Format(GetMessageResource("SetUserAuthData") & "({1})", errobj.ID, errobj.SetErrorCode), False)
                                        Next
                                    End If
                                Case CDevRptSetPackageDataResult.RequestItemEnum.CardAuthData
                                    log("SetPackageDataResult", retFlag, GetMessageResource("UserAuthData"))
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("UserAuthData")))
                                    If rptCs.ResultInfo.SetErrorList Is Nothing Then
                                        executedCount = 0
                                    Else
                                        executedCount = rptCs.ResultInfo.SetErrorList.Length
                                        Dim errobj As CSetErrorInfo
                                        For Each errobj In rptCs.ResultInfo.SetErrorList
                                            rptlog(String.Format(GetMessageResource("SetUserAuthData") & "({1})", errobj.ID, errobj.SetErrorCode), False)
                                        Next
                                    End If
                                Case CDevRptSetPackageDataResult.RequestItemEnum.GroupAbbr
                                    log("SetPackageDataResult", retFlag, GetMessageResource("GroupAbbr"))
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("GroupAbbr")))
                                    If rptCs.ResultInfo.SetErrorList Is Nothing Then
                                        executedCount = 0
                                    Else
                                        executedCount = rptCs.ResultInfo.SetErrorList.Length
                                        Dim errobj As CSetErrorInfo
                                        For Each errobj In rptCs.ResultInfo.SetErrorList
                                            rptlog(String.Format(GetMessageResource("RegistGroupAbbr") & "({1})", errobj.ID, errobj.SetErrorCode), False)
                                        Next
                                    End If
                                    m_nGroupAbbrExecutedCount = m_nGroupAbbrTargetCount - executedCount
                                Case CDevRptSetPackageDataResult.RequestItemEnum.ProgramKey
                                    log("SetPackageDataResult", retFlag, GetMessageResource("ProgramKey"))
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("ProgramKey")))
                                    If rptCs.ResultInfo.SetErrorList Is Nothing Then
                                        executedCount = 0
                                    Else
                                        executedCount = rptCs.ResultInfo.SetErrorList.Length
                                        Dim errobj As CSetErrorInfo
                                        For Each errobj In rptCs.ResultInfo.SetErrorList
                                            rptlog(String.Format(GetMessageResource("RegistProgramKey") & "({1})", errobj.ID, errobj.SetErrorCode), False)
                                        Next
                                    End If

                                    m_nProgramKeyExecutedCount = m_nProgramKeyTargetCount - executedCount

                                Case CDevRptSetPackageDataResult.RequestItemEnum.ProgramSmime
                                    log("SetPackageDataResult", retFlag, GetMessageResource("ProgramKeySmime"))
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("ProgramKeySmime")))
                                    If rptCs.ResultInfo.SetErrorList Is Nothing Then
                                        executedCount = 0
                                    Else
                                        executedCount = rptCs.ResultInfo.SetErrorList.Length
                                        Dim errobj As CSetErrorInfo
                                        For Each errobj In rptCs.ResultInfo.SetErrorList
                                            rptlog(String.Format(GetMessageResource("WriteProgramKeySmime") & "({1})", errobj.ID, errobj.SetErrorCode), False)
                                        Next
                                    End If

                                Case CDevRptSetPackageDataResult.RequestItemEnum.Track
                                    log("SetPackageDataResult", retFlag, GetMessageResource("TrackSetting"))
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("TrackSetting")))
                                    If rptCs.ResultInfo.SetErrorList Is Nothing Then
                                        executedCount = 0
                                    Else
                                        executedCount = rptCs.ResultInfo.SetErrorList.Length
                                        Dim errobj As CSetErrorInfo
                                        For Each errobj In rptCs.ResultInfo.SetErrorList
                                            rptlog(String.Format(GetMessageResource("RegistTrackSetting") & "({1})", errobj.ID, errobj.SetErrorCode), False)
                                        Next
                                    End If

                                    m_nTrackExecutedCount = m_nTrackTargetCount - executedCount

                                Case CDevRptSetPackageDataResult.RequestItemEnum.UserAuth
                                    log("SetPackageDataResult", retFlag, GetMessageResource("UserSetting"))
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("UserSetting")))
                                    If rptCs.ResultInfo.SetErrorList Is Nothing Then
                                        executedCount = 0
                                    Else
                                        executedCount = rptCs.ResultInfo.SetErrorList.Length
                                        Dim errobj As CSetErrorInfo
                                        For Each errobj In rptCs.ResultInfo.SetErrorList
                                            rptlog(String.Format(GetMessageResource("RegistUserAuthSetting") & "({1})", errobj.ID, errobj.SetErrorCode), False)
                                        Next
                                    End If

                                    m_nUserExecutedCount = m_nUserTargetCount - executedCount

                                Case CDevRptSetPackageDataResult.RequestItemEnum.Photo
                                    log("SetPackageDataResult", retFlag, GetMessageResource("Photo"))
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("Photo")))
                                    If rptCs.ResultInfo.SetErrorList Is Nothing Then
                                        executedCount = 0
                                    Else
                                        executedCount = rptCs.ResultInfo.SetErrorList.Length
                                        Dim errobj As CSetErrorInfo
                                        For Each errobj In rptCs.ResultInfo.SetErrorList
                                            rptlog(String.Format(GetMessageResource("RegistAbbr") & "({1})", errobj.ID, errobj.SetErrorCode), False)
                                        Next
                                    End If

                                    m_nAbbrTargetCount = m_nAbbrTargetCount - executedCount
                                Case CDevRptSetPackageDataResult.RequestItemEnum.UserBox
                                    log("SetPackageDataResult", retFlag, GetMessageResource("UserBox"))
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("UserBox")))
                                    If rptCs.ResultInfo.SetErrorList Is Nothing Then
                                        executedCount = 0
                                    Else
                                        executedCount = rptCs.ResultInfo.SetErrorList.Length
                                        Dim errobj As CSetErrorInfo
                                        For Each errobj In rptCs.ResultInfo.SetErrorList
                                            rptlog(String.Format(GetMessageResource("CreatePrivateBox") & "({1})", errobj.ID, errobj.SetErrorCode), False)
                                        Next
                                    End If
                            End Select

                        End If
                    ElseIf e.OpenAPIMsgName.Equals("DevRptSetPackageDataStatus") Then
                        '基本通信のタイムアウト時間リセットとプログレスバーチェック解除
                        Try
                            rptCs2 = CMessageUtility.SetDevRptSetPackageDataStatus(e.OpenAPIMessage.OuterXml, Me.m_MessageNamespace)
                            ' Status reports are looked up through m_HashTableFileID. The FileID
                            ' selects a table keyed by message kind, whose entry maps CurrentID to
                            ' the display text, and the first kind found in this ElseIf order
                            ' wins. An unknown FileID shows nothing.
                            If (Not rptCs2 Is Nothing) AndAlso m_HashTableFileID.ContainsKey(rptCs2.FileID) Then
                                myHash2 = m_HashTableFileID(rptCs2.FileID)
                                If myHash2.ContainsKey("DeleteTrackMsg") Then
                                    myHash = myHash2("DeleteTrackMsg")
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("DeleteTrackStatusMsg"), myHash(rptCs2.CurrentID).ToString()))
                                ElseIf myHash2.ContainsKey("SetTrackSettingAppendMsg") Then
                                    myHash = myHash2("SetTrackSettingAppendMsg")
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("SetTrackStatusMsg"), myHash(rptCs2.CurrentID).ToString()))
                                ElseIf myHash2.ContainsKey("DeleteUserAuthSettingMsg") Then
                                    myHash = myHash2("DeleteUserAuthSettingMsg")
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("DeleteUserStatusMsg"), myHash(rptCs2.CurrentID).ToString()))
                                ElseIf myHash2.ContainsKey("RegistUserAuthSettingMsg") Then
                                    myHash = myHash2("RegistUserAuthSettingMsg")
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("SetUserStatusMsg"), myHash(rptCs2.CurrentID).ToString()))
                                ElseIf myHash2.ContainsKey("CreateUserBoxMsg") Then
                                    myHash = myHash2("CreateUserBoxMsg")
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("CreateUserBoxStatusMsg"), myHash(rptCs2.CurrentID).ToString()))
                                ElseIf myHash2.ContainsKey("SetUserAuthDataMsg") Then
                                    myHash = myHash2("SetUserAuthDataMsg")
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("SetUserAuthDataStatusMsg"), myHash(rptCs2.CurrentID).ToString()))
                                ElseIf myHash2.ContainsKey("DeleteUserAuthDataMsg") Then
                                    myHash = myHash2("DeleteUserAuthDataMsg")
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("DeleteUserAuthDataStatusMsg"), myHash(rptCs2.CurrentID).ToString()))
                                ElseIf myHash2.ContainsKey("SetSMimeMsg") Then
                                    myHash = myHash2("SetSMimeMsg")
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("SetSMimeStatusMsg"), myHash(rptCs2.CurrentID).ToString()))
                                ElseIf myHash2.ContainsKey("DeleteSMimeMsg") Then
                                    myHash = myHash2("DeleteSMimeMsg")
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("DeleteSMimeStatusMsg"), myHash(rptCs2.CurrentID).ToString()))
                                ElseIf myHash2.ContainsKey("SetPhotoDataMsg") Then
                                    myHash = myHash2("SetPhotoDataMsg")
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("SetPhotoDataStatusMsg"), myHash(rptCs2.CurrentID).ToString()))
                                ElseIf myHash2.ContainsKey("SetAbbrMsg") Then
                                    myHash = myHash2("SetAbbrMsg")
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("SetAbbrStatusMsg"), myHash(rptCs2.CurrentID).ToString()))
                                ElseIf myHash2.ContainsKey("DeleteAbbrMsg") Then
                                    myHash = myHash2("DeleteAbbrMsg")
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("DeleteAbbrStatusMsg"), myHash(rptCs2.CurrentID).ToString()))
                                ElseIf myHash2.ContainsKey("SetGroupAbbrMsg") Then
                                    myHash = myHash2("SetGroupAbbrMsg")
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("SetGroupAbbrStatusMsg"), myHash(rptCs2.CurrentID).ToString()))
                                ElseIf myHash2.ContainsKey("DeleteGroupAbbrMsg") Then
                                    myHash = myHash2("DeleteGroupAbbrMsg")
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("DeleteGroupAbbrStatusMsg"), myHash(rptCs2.CurrentID).ToString()))
                                ElseIf myHash2.ContainsKey("DeleteProgramKeyMsg") Then
                                    myHash = myHash2("DeleteProgramKeyMsg")
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("DeleteProgramKeyStatusMsg"), myHash(rptCs2.CurrentID).ToString()))
                                ElseIf myHash2.ContainsKey("SetProgramKeyMsg") Then
                                    myHash = myHash2("SetProgramKeyMsg")
                                    RaiseEvent NextDevice(String.Format(GetMessageResource("SetProgramKeyStatusMsg"), myHash(rptCs2.CurrentID).ToString()))
                                End If
                            End If
                        Catch ex As Exception
                        End Try

                        ' The countdown is reset even when the status text could not be built,
                        ' because the inner Try swallows that failure first. Every status report
                        ' for the device therefore keeps the wait alive.
                        m_CountDownValue = Convert.ToInt32(50.0)
                    End If
                End If
            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' Queues the address changes as package steps, starts them with WriteStartByPackage, then
        ''' polls until the final report arrives or the countdown runs out. The two lists passed in
        ''' already carry the public box IDs.
        ''' </summary>
        Protected Function WriteAddressDataByPackage(oRegistAbbrList As CAbbrCollection, oRegistProgramList As CProgramKeyCollection) As Boolean

            Dim devNd As DeviceNetDescription = Nothing

            Try
                ' A new FileID table is needed for each run, because the callback looks up status
                ' reports in it.
                m_HashTableFileID = New Hashtable


                Dim registAbbrSmimeList As CSMimeSettingList = Nothing
                Dim registProgramKeySmimeList As CSMimeSettingList = Nothing
                Dim delAddresSmimeList As CSMimeSettingList = Nothing
                Dim delProgramSmimeList As CSMimeSettingList = Nothing

                getSetAbbrSmimeListForPackage(oRegistAbbrList, registAbbrSmimeList, delAddresSmimeList)
                getSetProgramSmimeListForPackage(oRegistProgramList, registProgramKeySmimeList, delProgramSmimeList)

                ' The target's address data is converted for the device's protocol version before
                ' anything is queued.
                Me.updateForVersion()

                ' FileIDs restart from 0 for this package.
                Me.m_FileID = 0
                devNd = New DeviceNetDescription
                devNd.IPAddress = toIpAddress(Me.m_DeviceManagementInfo.HostAddress)

                ' The completion flag is cleared before the callbacks are registered, so a value
                ' left over from an earlier run does not end this wait at once.
                Me.m_ReceivedRptCallback = False

                Me.m_DevReqManager = DevReqManagerFactory.CreateInstance()
                Me.m_DevReqManager.SetCallBackTimeout(CALLBACK_TIMEOUT * 1000)
                ' Callbacks use SSL and the SSL callback port whenever the request layer uses SSL.
                If (Me.m_Req.UseSSL) Then
                    'コールバック通信にもSSLを利用する
                    Me.m_DevReqManager.IsSSL = True
                    m_CurrentCallbackPort = m_CallBackPortSsl
                Else
                    Me.m_DevReqManager.IsSSL = False
                    m_CurrentCallbackPort = m_CallBackPort
                End If

                'コールバック用証明書ファイルの設定
                Dim strPath As String = Path.DirectorySeparatorChar & "DRADEVIO" & Path.DirectorySeparatorChar & "PSDA"
                Dim strAppData As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
                strAppData &= strPath
                ' The callback certificate file is read from a fixed location under the user's
                ' local application data folder.
                Me.m_DevReqManager.CertificateFile = String.Format("{0}\Systemdata\Data\syoumei.p12", strAppData)

                ' Both report kinds are routed to DevRptCallBack and registered before any package
                ' step is queued or started.
                Me.m_DevReqManager.AddDevReqCallback("DevRptSetPackageDataStatus", New DevRptHandler(AddressOf Me.DevRptCallBack), devNd, m_CurrentCallbackPort)
                Me.m_DevReqManager.AddDevReqCallback("DevRptSetPackageDataResult", New DevRptHandler(AddressOf Me.DevRptCallBack), devNd, m_CurrentCallbackPort)

                ' The package steps mirror the direct path: S/MIME deletions; program key, group
                ' and Abbr deletions; then Abbr entries, photos, groups, program keys and S/MIME
                ' additions.
                If Not Me.DeleteProgramKeySmimeByPackage(delProgramSmimeList) Then
                    Me.LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
                    Return False
                End If

                If Not Me.DeleteAbbrSmimeByPackage(delAddresSmimeList) Then
                    Me.LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
                    Return False
                End If

                If Not Me.DeleteProgramKeyByPackage(m_nProgramKeyExecutedCount, 0.0) Then
                    Me.LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
                    Return False
                End If

                If Not Me.DeleteGroupAbbrByPackage(m_nGroupAbbrExecutedCount, 0.0) Then
                    Me.LastError = ESDKLIBERROR.DELETE_GROUP_ABBR
                    Return False
                End If

                If Not Me.DeleteAbbrByPackage(m_nAbbrExecutedCount, 0.0) Then
                    Me.LastError = ESDKLIBERROR.DELETE_ABBR
                    Return False
                End If

                If Not Me.WriteAbbrByPackage(m_nAbbrExecutedCount, oRegistAbbrList, 0.0) Then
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

                If Not Me.WriteAbbrSmimeByPackage(registAbbrSmimeList) Then
                    Me.LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                    Return False
                End If

                If Not Me.WriteProgramKeySmimeByPackage(registProgramKeySmimeList) Then
                    Me.LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                    Return False
                End If
                Me.m_PackageWriteResult = True
                Me.WriteStartByPackage()

                ' コールバックタイムアウト
                Dim timeout As Integer = 120 * 60
                ' Polling runs at most 120 × 60 = 7200 times at 3 seconds each, six hours in
                ' total. With no status report, the countdown from 50 reaches zero after 49
                ' sleeps, about 147 seconds, and the write fails.
                Me.m_CountDownValue = Convert.ToInt32(50.0)
                For count As Integer = 1 To timeout
                    If Me.m_ReceivedRptCallback Then
                        Exit For
                    End If
                    ' Progress is raised on every poll, so the UI keeps showing m_ProgressValue
                    ' while the device works.
                    RaiseProgressEvent(Me.m_ProgressValue)
                    ' プログレスが進まないまま一定時間経過したらタイムアウトとする
                    Me.m_CountDownValue -= 1
                    If m_CountDownValue <= 0 Then
                        m_PackageWriteResult = False
                        Exit For
                    End If
                    Threading.Thread.Sleep(3000)
                Next

                ' The result comes from the reports collected so far. It starts True, and each
                ' failed report, or a countdown that runs out, makes it False.
                Return Me.m_PackageWriteResult

            Catch ex As Exception
                ' Any exception makes the package write return False.
                Return False
            Finally
                Try
                    ' The callbacks are removed and the manager released on every exit, and errors
                    ' during removal are ignored.
                    If Not (Me.m_DevReqManager Is Nothing) Then
                        Try

                            Me.m_DevReqManager.DelDevReqCallback("DevRptSetPackageDataStatus", devNd, m_CurrentCallbackPort)
                            Me.m_DevReqManager.DelDevReqCallback("DevRptSetPackageDataResult", devNd, m_CurrentCallbackPort)
                        Catch ex1 As Exception
                        End Try
                    End If
                Catch ex2 As Exception
                End Try
                Me.m_DevReqManager = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Converts every Abbr entry, group and program key in DeviceData for m_OapVersion. Abbr
        ''' entries go first because they produce the list of fax Abbr numbers that UpdateProgramKey
        ''' needs, together with the fax group numbers.
        ''' </summary>
        Private Sub updateForVersion()
            Dim withNickname As Boolean = True
            Dim is600 As Boolean
            ' 600 × 600 resolution is kept only when the device's maximum iFax resolution is
            ' UltraSuperFine. Otherwise every Ifax-mode entry has Resol600_600 set to "false".
            If "UltraSuperFine".Equals(Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Ifax.MaxResolutionSetting) Then
                is600 = True
            End If

            Dim faxAbbrList As StringCollection = New StringCollection '送信モードがFaxの短縮一覧（単独のアドレス帳）        
            Dim faxGroupList As StringCollection = New StringCollection '送信モードがFaxの短縮一覧（グループアドレス帳）

            Dim data As CAbbr
            For Each data In m_targetDevice.DeviceData.Address.AbbrCollection
                CVersionConvertUtility.UpdateAbbr(data, m_OapVersion)

                If CVersionConvertUtility.IsFaxAddress(data) Then
                    ' Numbers are normalised through Convert.ToInt32, so an AbbrNo of "007" is
                    ' stored as "7".
                    faxAbbrList.Add(Convert.ToInt32(data.AbbrNo).ToString)
                End If

                If is600 = False AndAlso "Ifax".Equals(data.SendConfiguration.AddressInfo.SendMode) Then
                    data.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600 = "false"
                End If

            Next

            'グループ短縮Noを取得
            Dim groupdata As CGroupAbbr
            ' Groups are converted against the Abbr collection before their fax numbers are
            ' collected.
            CVersionConvertUtility.UpdateGroup(m_targetDevice.DeviceData.Address.GroupAbbrCollection, m_targetDevice.DeviceData.Address.AbbrCollection, m_OapVersion)
            For Each groupdata In m_targetDevice.DeviceData.Address.GroupAbbrCollection
                If groupdata.SendGroup = "Fax" Then
                    faxGroupList.Add(Convert.ToInt32(groupdata.GroupAbbrNo).ToString)
                End If
            Next

            Dim data2 As CProgramKey
            For Each data2 In m_targetDevice.DeviceData.Address.ProgramKeyCollection
                'faxAbbrListに含まれている番号であれば、新機能に対応する
                CVersionConvertUtility.UpdateProgramKey(data2, faxAbbrList, faxGroupList, Me.m_OapVersion, withNickname)

                If is600 = False AndAlso "Ifax".Equals(data2.SendConfiguration.AddressInfo.SendMode) Then
                    data2.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600 = "false"
                End If

            Next
        End Sub

#End Region

#Region "認証関連データ"
        ''' <summary>
        ''' 認証関連データの書込み
        ''' </summary>
        Protected Function WriteAuthDataByPackage(ByVal bolIsBioMetric As Boolean, ByVal bolIsIcCard As Boolean) As Boolean
            ' Package counterpart of WriteAuthData. It runs the same conflict checks, then queues
            ' the track, user, credential and private-box steps, starts them and waits for the
            ' final report. Counter clearing and the operation level are written directly after a
            ' successful wait. It returns False on any failure or stall, and otherwise
            ' m_PackageWriteResult.
            Dim trackExecutedCount As Integer
            Dim userExecutedCount As Integer
            Dim rptNotice As Boolean
            Dim devNd As DeviceNetDescription = Nothing

            ' Same conflict check as WriteAuthData, without reading the authentication data again;
            ' it relies on the read WriteAuthData made before choosing this path.
            If Not (Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.Equals(Me.m_targetDevice.DeviceDataB01.Authentication.AuthSetting)) Then
                Me.LastError = ESDKLIBERROR.CONFLICT_AUTHDATA
                Return False
            End If

            If (Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode <> CAuthSetting.EAuthModeSimple.None) OrElse _
                (Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleTrackMode <> CAuthSetting.ETrackModeSimple.None) Then
                '【設定拡張処理】書込み前の端末状態に認証モードの変更があるなら、中断させる
                If Not (Me.m_targetDevice.DeviceData.Authentication.AuthSetting.IsSameAuthModeForDetailWrite(Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting)) Then
                    Me.LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                    Return False
                End If
            End If

            Dim bolIsRegistUserData As Boolean = True
            If Me.m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer() Then
                bolIsRegistUserData = False
            End If

            Dim userList As CUserInfoCollection
            Dim trackList As CTrackInfoCollection
            Dim registerUserList_Bio As CUserInfoCollection = Nothing
            Dim deleteUserList_Bio As CUserInfoCollection = Nothing

            Dim registerUserList_IcCard As CUserInfoCollection = Nothing
            Dim deleteUserList_IcCard As CUserInfoCollection = Nothing

            Dim registPublicUserSetting As CUserInfo
            Dim appendUserList As CUserInfoCollection
            Dim deleteUserList As CUserInfoCollection
            Dim deleteTrackList As CTrackInfoCollection
            Dim createBoxList As CUserBoxList

            Try

                ' FileIDs and the status lookup table are reset, and the callbacks registered,
                ' before any package step is queued.
                Me.m_FileID = 0
                Me.m_HashTableFileID = New Hashtable()

                devNd = New DeviceNetDescription
                devNd.IPAddress = toIpAddress(Me.m_DeviceManagementInfo.HostAddress)
                Me.m_ReceivedRptCallback = False

                Me.m_DevReqManager = DevReqManagerFactory.CreateInstance()
                Me.m_DevReqManager.SetCallBackTimeout(CALLBACK_TIMEOUT * 1000)
                If (Me.m_Req.UseSSL) Then
                    'コールバック通信にもSSLを利用する
                    Me.m_DevReqManager.IsSSL = True
                    m_CurrentCallbackPort = m_CallBackPortSsl
                Else
                    Me.m_DevReqManager.IsSSL = False
                    m_CurrentCallbackPort = m_CallBackPort
                End If

                'コールバック用証明書ファイルの設定
                Dim strPath As String = Path.DirectorySeparatorChar & "DRADEVIO" & Path.DirectorySeparatorChar & "PSDA"
                Dim strAppData As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
                strAppData &= strPath
                Me.m_DevReqManager.CertificateFile = String.Format("{0}\Systemdata\Data\syoumei.p12", strAppData)

                Me.m_DevReqManager.AddDevReqCallback("DevRptSetPackageDataStatus", New DevRptHandler(AddressOf Me.DevRptCallBack), devNd, m_CurrentCallbackPort)
                Me.m_DevReqManager.AddDevReqCallback("DevRptSetPackageDataResult", New DevRptHandler(AddressOf Me.DevRptCallBack), devNd, m_CurrentCallbackPort)

                '登録ユーザーリストの作成（バスワード有のデータは省く）
                userList = CAuthDataUtility.CreateRegistUserListForPackage(Me.m_targetDevice)
                ' The package variants of the register lists are used, and the biometric lists are
                ' built whenever the method is biometric.
                registPublicUserSetting = CAuthDataUtility.CreateRegistPublicUserSetting(m_targetDevice)
                trackList = CAuthDataUtility.CreateRegistTrackListForPackage(Me.m_targetDevice)
                appendUserList = CAuthDataUtility.CreateAppendUserList(Me.m_targetDevice)

                If bolIsBioMetric Then
                    registerUserList_Bio = CAuthDataUtility.CreateBiometricRegiserUserList_Au102(Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection, userList)
                    deleteUserList_Bio = CAuthDataUtility.CreateBiometricDeleteUserList_Au102(Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection, userList)
                End If

                If bolIsIcCard Then
                    registerUserList_IcCard = CAuthDataUtility.CreateIcCardRegiserUserList(Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection, userList)
                    deleteUserList_IcCard = CAuthDataUtility.CreateIcCardDeleteUserList(Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection, userList)
                End If

                ' The register list without IC card data replaces the full one once the credential
                ' lists have been derived from it.
                userList.Clear()
                userList = CAuthDataUtility.CreateRegistUserListOmitIcCardForPackage(Me.m_targetDevice)

                '消去対象ユーザーリストの作成
                deleteUserList = CAuthDataUtility.CreateDeleteUserList(Me.m_targetDevice)
                '消去対象トラックリスト作成
                deleteTrackList = CAuthDataUtility.CreateDeleteTrackList(Me.m_targetDevice)

                'ユーザー認証方法、セキュリティーポリシー、IDと暗証番号の入力を促すメッセージの書き込み
                If Me.m_targetDevice.DeviceData.Authentication.AuthSetting.EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered Then
                    ' As in the direct path, the permanent authentication setting is written only
                    ' for a Registered setting.
                    If Me.WriteDevicePermanentSetting_Authentication() = False Then
                        Me.LastError = ESDKLIBERROR.SET_AUTHSETTING
                        Return False
                    End If
                End If
                'バックアップ送信
                Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting = Me.m_targetDevice.DeviceData.Authentication.AuthSetting.Copy()
                ' m_targetDevice.DeviceDataB02をm_targetDevice.DeviceData.Authentication.AuthSettingで上書きしたAuthSettingを引数にする
                'パブリックユーザーの登録
                If (Me.isPublicOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting)) Then
                    If Not Me.WritePublicUser() Then
                        Me.LastError = ESDKLIBERROR.SET_AUTHSETTING
                        Return False
                    End If
                End If

                'トラックの削除
                If Me.DeleteTrackByPackage(deleteTrackList, trackExecutedCount, 0.0) = False Then
                    ' The same trackExecutedCount variable is passed to both the track delete and
                    ' the track register step, and userExecutedCount to both user steps.
                    Me.LastError = ESDKLIBERROR.DELETE_TRACK
                    Return False
                End If
                'トラックの登録
                If (Me.isTrackManagementOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting)) Then
                    If Me.WriteTrackByPackage(trackList, trackExecutedCount, 0.0) = False Then
                        Me.LastError = ESDKLIBERROR.SET_TRACK
                        Return False
                    End If
                End If

                'ユーザー削除
                If Me.DeleteUserByPackage(deleteUserList, userExecutedCount, 0.0) = False Then
                    Me.LastError = ESDKLIBERROR.DELETE_USER
                    Return False
                End If

                If (Me.isUserAuthOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting)) Then

                    If (Me.isTrackManagementOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting)) Then
                        updateLinkTrackID(userList, m_targetDevice.DeviceData.Authentication.TrackCollection)
                    End If

                    'ユーザーの登録
                    If Me.WriteUserByPackage(userList, userExecutedCount, 0.0) = False Then
                        Me.LastError = ESDKLIBERROR.SET_USERAUTH
                        Return False
                    End If

                    ' 実際の更新・追加で取られた認証IDを命令リストへ適用
                    If (bolIsBioMetric) Then
                        ' As in the direct path, auth numbers are copied after the users are
                        ' queued and before the credential steps use the lists.
                        CAuthDataUtility.UpdateAuthNo(userList, registerUserList_Bio)
                    End If
                    If (bolIsIcCard) Then
                        CAuthDataUtility.UpdateAuthNo(userList, registerUserList_IcCard)
                    End If

                    '生体情報
                    If (bolIsBioMetric) Then
                        '生体情報の削除
                        If Me.DeleteUserAuthDataByPackage(deleteUserList_Bio) = False Then
                            Me.LastError = ESDKLIBERROR.DELETE_USERAUTH_DATA
                            Return False
                        End If

                        '生体情報の書き込み
                        If Me.WriteUserAuthDataByPackage(registerUserList_Bio) = False Then
                            Me.LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If
                    End If

                    'ICカード

                    If (bolIsIcCard) Then
                        'ICカードの削除
                        If Me.DeleteUserAuthDataByPackage(deleteUserList_IcCard) = False Then
                            Me.LastError = ESDKLIBERROR.DELETE_USERAUTH_DATA
                            Return False
                        End If

                        'ICカードの書き込み
                        If Me.WriteUserAuthDataByPackage(registerUserList_IcCard) = False Then
                            Me.LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If
                    End If

                End If

                If (Me.m_CreateUserBoxAuto AndAlso Not (Me.m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer())) Then
                    Dim registedUserList As ArrayList = New ArrayList
                    createBoxList = CAuthDataUtility.CreateRegistBoxList(appendUserList, Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, registedUserList)
                    ' Private boxes are queued in the same package as the users.
                    If Me.CreateUserPrivateBoxByPackage(createBoxList, Me.m_BoxNameToUserName) = False Then
                        Me.LastError = ESDKLIBERROR.CREATE_BOX_PRIVATE
                        Return False
                    End If
                End If


                ' The result is set to True immediately before starting, so only reports for this
                ' package can clear it.
                Me.m_PackageWriteResult = True
                Me.WriteStartByPackage()
                ' コールバックタイムアウト
                Dim timeout As Integer = 120 * 60
                ' Same polling limits as the address package: a 50-poll stall countdown and at
                ' most 7200 polls of 3 seconds.
                Me.m_CountDownValue = Convert.ToInt32(50.0)
                For count As Integer = 1 To timeout
                    If Me.m_ReceivedRptCallback Then
                        Exit For
                    End If
                    RaiseProgressEvent(Me.m_ProgressValue)

                    ' プログレスが進まないまま一定時間経過したらタイムアウトとする
                    Me.m_CountDownValue -= 1
                    If Me.m_CountDownValue <= 0 Then
                        ' A stall sets rptNotice and the method returns False without changing
                        ' m_PackageWriteResult.
                        rptNotice = True
                        Exit For
                    End If
                    Threading.Thread.Sleep(3000)

                Next

                If (rptNotice) Then
                    Return False
                End If

                ' Counter clearing runs as direct requests after the wait, for the tracks and
                ' users in the register lists.
                If (Me.isTrackManagementOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting)) Then
                    'CE-OSカウンタクリア
                    If Me.ClearTrackCounter(trackList) = False Then
                        Me.LastError = ESDKLIBERROR.SET_TRACK_COUNTER_CLEAR
                        Return False
                    End If
                End If

                If (Me.isUserAuthOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting)) Then
                    'CE-OSカウンタクリア
                    If Me.ClearUserCounter(userList) = False Then
                        Me.LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER_CLEAR
                        Return False
                    End If
                End If

                Me.IsModedOperation = Me.isModifiedOperationLevel()
                ' The operation level is written last, and the flag is left set for the address
                ' phase.
                If (Me.IsModedOperation) Then
                    If (Me.WriteOperationLevelSetting() = False) Then
                        Me.LastError = ESDKLIBERROR.GET_OPTION
                        Return False
                    End If
                End If

            Finally
                ' Finally clears the references and the status text, then removes both callbacks
                ' and releases the manager on every exit.
                userList = Nothing
                registPublicUserSetting = Nothing
                trackList = Nothing
                createBoxList = Nothing

                registerUserList_Bio = Nothing
                deleteUserList_Bio = Nothing
                registerUserList_IcCard = Nothing
                deleteUserList_IcCard = Nothing

                deleteUserList = Nothing
                deleteTrackList = Nothing
                appendUserList = Nothing

                RaiseEvent NextDevice("")
                Try
                    If Not (Me.m_DevReqManager Is Nothing) Then
                        Try

                            Me.m_DevReqManager.DelDevReqCallback("DevRptSetPackageDataStatus", devNd, m_CurrentCallbackPort)
                            Me.m_DevReqManager.DelDevReqCallback("DevRptSetPackageDataResult", devNd, m_CurrentCallbackPort)
                        Catch ex1 As Exception
                        End Try
                    End If
                Catch ex2 As Exception
                End Try
                Me.m_DevReqManager = Nothing

            End Try
            ' Returns the accumulated report outcome. This includes the case where all 7200 polls
            ' ran without a final report.
            Return m_PackageWriteResult
        End Function
#End Region

        ''' <summary>
        ''' Defaults to E_Public until BoxDeleteOption is set.
        ''' </summary>
        Dim myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public


        Public WriteOnly Property BoxDeleteOption() As EUserBoxDeleteOption
            Set(ByVal value As EUserBoxDeleteOption)
                Me.myBoxDeleteOption = value
            End Set
        End Property
    End Class
End Namespace
