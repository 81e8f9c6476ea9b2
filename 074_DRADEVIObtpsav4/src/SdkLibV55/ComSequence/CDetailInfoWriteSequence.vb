' Writes an edited CDevice back to one device and then reads the device state again for the
' caller. Execute runs WriteDeviceInfo, which connects, logs in, locks and checks the audit log.
' It then runs the device-setting, authentication and address stages selected in
' CDeviceManagementInfo, reads box data, and releases the lock and logs out in Finally. Each stage
' compares DeviceData, the edited side, with DeviceDataB02 and DeviceDataB01, and sends changes
' either one call at a time or, for lists longer than FileWriteCount, as package files confirmed
' through DevRptCallBack. LastError, m_Fault, IsModedOperation and the package fields are instance
' state shared by these steps.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.SdkLibV55.FileOperator
Imports DRADEVIO.bt.psa.v4.SdkLibV55.Converter
Imports DRADEVIO.bt.psa.v4.SdkLibV55.Gui.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV55.Logger
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine

Namespace SdkLibV55.ComSequence
    ''' <summary>
    ''' Exportオペレーションを実行するシーケンスです
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CDetailInfoWriteSequence
        Inherits CSdkSequence
        Implements IComExecutable
        ''' <summary>
        ''' Set from isModifiedOperationLevel at the end of WriteAuthData or WriteAuthDataByPackage,
        ''' and read by WriteAddressData, where True skips the three address-configuration conflict
        ''' checks. WriteDeviceInfo runs the address stage after the authentication stage, so the
        ''' address stage sees the value from that stage of the same run. On a new instance the
        ''' value stays False when the authentication stage is not selected.
        ''' </summary>
        Private IsModedOperation As Boolean = False

#Region "[コンストラクタ]"
        ''' <summary>
        ''' The base class receives the log and data folders. The crypto key is kept for
        ''' SaveToCacheFile in Execute, and the two box flags control private box creation in the
        ''' authentication stage.
        ''' </summary>
        Public Sub New(ByVal _TargetDevice As DataObjectV55.CDevice, ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String, ByVal _CreateUserBoxAuto As Boolean, ByVal _BoxNameToUserName As Boolean)
            MyBase.New(_LogFolder, _DataFolder)
            m_CryptoKey = _CryptoKey
            ' The sequence works on the object returned by Copy, not on the caller's reference;
            ' Execute later hands out a further Copy of it through Device.
            m_targetDevice = _TargetDevice.Copy
            ' WriteDeviceInfo can switch this off for the rest of the instance's life when the
            ' device requires password agreement or reports no hard disk.
            m_CreateUserBoxAuto = _CreateUserBoxAuto
            m_BoxNameToUserName = _BoxNameToUserName
        End Sub
#End Region
        ''' <summary>
        ''' ログを出力する場合に使用するメソッド(呼び出し元から指定)
        ''' </summary>
        ''' <param name="percentage">進行率(0%から100%まで)</param>
        ''' <remarks></remarks>
        Public Event OnProgress(ByVal percentage As Integer)

        ''' <summary>
        ''' IComExecutable entry point. It performs the whole write through WriteDeviceInfo and
        ''' stores the outcome in ExecuteResult. On success it builds the result device and the
        ''' cache file from the device-side data. The empty Catch absorbs every exception, so
        ''' callers learn of failure only through ExecuteResult, LastErrorInfo and the error-detail
        ''' properties. TakEnd is raised from Finally on every exit.
        ''' </summary>
        Public Sub Execute() Implements IComExecutable.Execute
            Try
                ' DoEvents processes the window messages already queued before the long blocking
                ' sequence starts, so the calling form can repaint once.
                System.Windows.Forms.Application.DoEvents()
                RaiseEvent NextProgress(10)
                If m_targetDevice Is Nothing Then
                    m_ExecuteResult = False
                End If
                ' The result starts as a copy of the target. When WriteDeviceInfo fails, Device
                ' therefore returns the data that was sent in, not a partially refreshed device.
                m_ResultDevice = m_targetDevice.Copy
                'Write Device Detail info
                m_ExecuteResult = WriteDeviceInfo(m_targetDevice, m_DeviceManagementInfo)
                RaiseEvent NextProgress(100)
                ' On success the result takes its sections from DeviceDataB02, the side that
                ' WriteDeviceInfo checks for conflicts and reads back after writing. Admin info,
                ' admin settings and boxes are copied every time.
                If m_ExecuteResult Then
                    'Save original data into cache
                    Me.m_ResultDevice.AdminDeviceInfo = Me.m_targetDevice.AdminDeviceInfo.Copy
                    Me.m_ResultDevice.DeviceDataB02.DeviceAdminSetting = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy

                    ' Authentication and address sections are copied only when their function is
                    ' marked DoLoad in the load configuration. Otherwise the result keeps the
                    ' values copied from the target at the start of Execute.
                    If isDoLoad(m_DeviceManagementInfo, CEnumDefine.EFunction.EnumSecretSetting) Then
                        Me.m_ResultDevice.DeviceDataB02.Authentication = Me.m_targetDevice.DeviceDataB02.Authentication.Copy
                    End If
                    If isDoLoad(m_DeviceManagementInfo, CEnumDefine.EFunction.EnumAddress) Then
                        Me.m_ResultDevice.DeviceDataB02.Address = Me.m_targetDevice.DeviceDataB02.Address.Copy
                    End If
                    Me.m_ResultDevice.DeviceDataB02.DeviceBox = Me.m_targetDevice.DeviceDataB02.DeviceBox.Copy
                    'V5.2モデル対応 (2011/07/08)
                    Me.m_ResultDevice.DeviceData = Me.m_targetDevice.DeviceDataB02.Copy()
                    ' The cache file is written from m_targetDevice, not from m_ResultDevice,
                    ' using the key given to the constructor. It is reached only when
                    ' WriteDeviceInfo returned True.
                    CLocalFileConctol.SaveToCacheFile(m_targetDevice, Me.m_DataFolder, m_DeviceManagementInfo, m_CryptoKey)
                End If

            Catch ex As Exception
            Finally
                ' TakEnd fires after exceptions as well, so a listener that closes a progress
                ' window is notified on every exit from Execute.
                RaiseEvent TakEnd()
            End Try
        End Sub

        ''' <summary>
        ''' デバイス情報を出力する
        ''' </summary>
        ''' <param name="_Device">DataObjectV55.CDevice</param>
        ''' <returns>true/false</returns>
        ''' <remarks></remarks>
        Public Function WriteDeviceInfo(ByVal _Device As CDevice, ByVal m_DeviceManagementInfo As DeviceManagement.CDeviceManagementInfo) As Boolean
            ' result stays False until every selected stage has passed. The bare Return result
            ' statements below therefore report failure without setting LastError themselves;
            ' LastError holds whatever the failed call recorded.
            Dim result As Boolean
            Me.m_targetDevice = _Device
            ' DeviceDataB01 and DeviceData are copied into m_BeforeDeviceData and
            ' m_AfterDeviceData before any device call, so those fields hold the state as it was
            ' when the write began.
            Me.m_BeforeDeviceData = Me.m_targetDevice.DeviceDataB01.Copy 'V5.2モデル対応
            Me.m_AfterDeviceData = Me.m_targetDevice.DeviceData.Copy  'V5.2モデル対応
            ' LastError is reset for each call. The Finally block tests it to decide whether to
            ' fetch the device's error detail.
            Me.LastError = CSdkSequence.ESDKLIBERROR.NO_ERROR
            ' The parameter has the same name as the field. Here the field is assigned from the
            ' argument, and every later step reads the field.
            Me.m_DeviceManagementInfo = m_DeviceManagementInfo
            '1. 接続処理
            '2. ログイン（セキュアポート）
            '3. ロック
            '4. エラーログチェック
            RaiseEvent NextProgress(20)
            ' These flags record how far setup got, so Finally undoes only what succeeded: the
            ' lock is released only if it was taken, and logout runs only if login succeeded.
            Dim bolConnect As Boolean = False
            Dim bolLogin As Boolean = False
            Dim bolLock As Boolean = False
            Try
                '1. 接続処理
                If Not Me.Connect(Me.m_DeviceManagementInfo) Then
                    Me.LastError = CSdkSequence.ESDKLIBERROR.CONNECT
                    Return False
                End If
                bolConnect = True
                ' Login is attempted only after a successful connect. Its failure returns LOGIN
                ' before the admin data is read or the lock is taken.
                If Not Me.Login() Then
                    Me.LastError = CSdkSequence.ESDKLIBERROR.LOGIN
                    Return False
                End If
                bolLogin = True
                ' AFTER_LOGIN_WAIT is passed to Thread.Sleep, so it is in milliseconds; zero skips
                ' the pause. Finally repeats the same pause between unlock and logout and again
                ' after logout.
                If Me.AFTER_LOGIN_WAIT <> 0 Then
                    System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                End If

                ' GetAdminDataCommon runs before the lock and supplies the admin settings tested
                ' next. Its failure returns False, with LastError left to that call.
                If Not GetAdminDataCommon() Then
                    Return False
                End If

                ' When the device requires password agreement, or reports no hard disk installed,
                ' automatic private box creation is switched off. The field stays False for later
                ' calls on this instance too.
                If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.IsPasswordAgreement _
                OrElse Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled Then
                    m_CreateUserBoxAuto = False
                End If

                ' lock
                If Not Me.EnterDeviceLock() Then
                    Me.LastError = CSdkSequence.ESDKLIBERROR.DEVICE_LOCK
                    Return False
                End If
                bolLock = True
                ' The audit-log status is read under the lock. A read failure is reported as
                ' GET_SUPPORTFUNCTION.
                Dim AuditLogStatus As CSdkSequence.EAuditLogStatus
                If Not Me.GetAuditLogStatus(AuditLogStatus) Then
                    Me.LastError = CSdkSequence.ESDKLIBERROR.GET_SUPPORTFUNCTION
                    Return False
                End If

                ' A full log stops the sequence. The progress is paused and the parent form
                ' disabled while the error box is shown, then both are restored and USER_CANCEL is
                ' returned. Finally still unlocks and logs out.
                If AuditLogStatus = CSdkSequence.EAuditLogStatus.Full Then '2:ForbidOps FULL
                    Dim mb As New CMessageBox
                    progressSuspend()
                    CMessageBox.ShowError(m_Parent, "ERROR_LOG_FULL")
                    progressResume()
                    LastError = ESDKLIBERROR.USER_CANCEL
                    Return False 'progress is still running,It will be closed by progress
                End If

                ' A nearly full log asks the user. Answering No cancels with USER_CANCEL; any
                ' other answer restores the form and progress and continues with the writes.
                If AuditLogStatus = CSdkSequence.EAuditLogStatus.NearFull Then '1:NearFull
                    Dim mb As New CMessageBox
                    progressSuspend()
                    If CMessageBox.ShowYesNoWarning(m_Parent, "WARNING_LOG_NEARFULL") = System.Windows.Forms.DialogResult.No Then
                        progressResume()
                        LastError = ESDKLIBERROR.USER_CANCEL
                        Return False
                    End If
                    progressResume()
                End If

                RaiseEvent NextProgress(40)
                ' Device settings are written and then read back with GetAdminData only when the
                ' management info selects the device-setting function. Either failure returns
                ' False.
                If Me.m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.EnumDeviceSetting) Then
                    If Not Me.WriteAdminData() Then
                        Return False
                    End If
                    'V5.2モデル対応
                    '"ADMIN_SETTING",adminデータの読み込み
                    If Not Me.GetAdminData() Then
                        Return False
                    End If
                End If
                '--------------------------------------------------------------------------------
                'デバイス名を表示する処理の追加(全項目を抽出後に追加するので、「認証」設定の前に実行)
                '--------------------------------------------------------------------------------
                Dim mt As System.Type = Me.GetType
                ' The NowExcutingStatus event is looked up by name on the runtime type, and
                ' OnNextDevice is attached to it, so status texts raised there are forwarded as
                ' NextDevice. GetMethod with only a name finds public methods, so OnNextDevice
                ' must stay Public with a signature matching the event's delegate. A missing event
                ' or a mismatch throws, and the outer Catch turns that into a False result. The
                ' handler is added on every call of WriteDeviceInfo.
                Dim ei As System.Reflection.EventInfo = mt.GetEvent("NowExcutingStatus") 'イベントを提供している型をEINにする
                Dim handlerType As Type = ei.EventHandlerType 'イベントのデリゲートの型を返す
                Dim cbMethodInfo As System.Reflection.MethodInfo = _
            GetType(CDetailInfoWriteSequence).GetMethod("OnNextDevice")
                Dim handler As [Delegate] = [Delegate].CreateDelegate( _
                   handlerType, Me, cbMethodInfo)
                ' Invoking the event's add method is the reflection form of AddHandler for that
                ' event on this instance.
                Dim ri As System.Reflection.MethodInfo = ei.GetAddMethod() 'イベントの登録に使われるメソッドを返す
                Dim addHandlerArgs() As Object = {handler}
                ri.Invoke(Me, addHandlerArgs)

                '[サーバー認証時の認証データの比較・書き込み]追加
                RaiseEvent NextProgress(50)
                ' The authentication stage first decides whether anything changed. Four checks run
                ' in turn, each only while no change has been found: the whole Authentication
                ' object differs from DeviceDataB02, any user is MODIFIED, any track is MODIFIED,
                ' or the operation level changed. WriteAuthData is called only when one of them
                ' succeeds; GetAuthData runs either way.
                If Me.m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.EnumSecretSetting) Then
                    Dim IsUpdatAuth As Boolean = False

                    If m_targetDevice.DeviceData.Authentication.Equals(m_targetDevice.DeviceDataB02.Authentication) = False Then
                        IsUpdatAuth = True
                        ' Marking the edited AuthSetting Registered is what later makes
                        ' WriteAuthData send WriteDevicePermanentSetting_Authentication. The flag
                        ' is set whenever the two Authentication objects are not Equal.
                        If m_targetDevice.DeviceData.Authentication.AuthSetting.EditFlag <> EEditFlag.Registered Then
                            m_targetDevice.DeviceData.Authentication.AuthSetting.EditFlag = EEditFlag.Registered
                        End If
                    End If

                    If IsUpdatAuth = False Then
                        ' Example: with three users flagged Registered, MODIFIED and Registered,
                        ' IsUpdatAuth becomes True at index 1. The loop still runs to the end, but
                        ' the outcome does not change.
                        For index As Integer = 0 To m_targetDevice.DeviceData.Authentication.UserCollection.Count - 1
                            If m_targetDevice.DeviceData.Authentication.UserCollection.Item(index).EditFlag = EEditFlag.MODIFIED Then
                                IsUpdatAuth = True
                            End If
                        Next
                    End If

                    If IsUpdatAuth = False Then
                        For index As Integer = 0 To m_targetDevice.DeviceData.Authentication.TrackCollection.Count - 1
                            If m_targetDevice.DeviceData.Authentication.TrackCollection.Item(index).EditFlag = EEditFlag.MODIFIED Then
                                IsUpdatAuth = True
                            End If
                        Next
                    End If

                    If IsUpdatAuth = False Then
                        ' isModifiedOperationLevel is consulted only when no user, track or
                        ' setting change was found. WriteAuthData calls it again at its end to set
                        ' IsModedOperation.
                        IsUpdatAuth = isModifiedOperationLevel()
                    End If

                    If IsUpdatAuth = True Then
                        ''認証データの書き込み
                        If Me.WriteAuthData = False Then
                            ' For most of its failures WriteAuthData records a specific LastError;
                            ' result is still False here, and Finally handles lock and logout.
                            Return result
                        End If

                        ' An empty NextDevice status is raised only after a successful
                        ' authentication write.
                        RaiseEvent NextDevice("")
                    End If

                    ' The device's authentication data is read again whether or not a write
                    ' happened in this run.
                    If Me.GetAuthData = False Then
                        Return result
                    End If

                End If
                '--------------------------------------------------------------------------------
                RaiseEvent NextProgress(90)
                ' The address stage writes the address book and raises an empty status. It then
                ' reads the address, TSI and fax settings back. Any failure returns False, with
                ' LastError left by the failed call.
                If Me.m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.EnumAddress) Then
                    ''アドレス帳データの比較・書き込み
                    If Me.WriteAddressData = False Then
                        Return result
                    End If
                    RaiseEvent NextDevice("")
                    If GetAddressData() = False Then
                        Return result
                    End If
                    'ファクス設定追加対応 2016.03.01
                    If GetDevicePermanentSetting_Tsi() = False Then
                        Return result
                    End If
                    If GetDevicePermanentSetting_Fax() = False Then
                        Return result
                    End If
                End If
                ''ボックス情報の読み込み
                If GetBoxConfiguration() = False Then
                    ' Box configuration is read on every run, whichever functions were selected.
                    ' Unlike the reads above, its failure sets GET_BOX_CONFIG here.
                    LastError = CSdkSequence.ESDKLIBERROR.GET_BOX_CONFIG
                    Return False
                End If
                ''ユーザーボックス情報の読み込み
                If GetBoxData(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) = False Then
                    ' GetBoxData is given the device's maximum user-box count from the
                    ' configuration just read, converted with Convert.ToInt32. A value that cannot
                    ' be converted throws, and the outer Catch ends with False.
                    Return False
                End If

                'ユーザボックス名と宛先を合わせる
                If m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList IsNot Nothing Then
                    Converter.CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.AbbrCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    Converter.CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                End If

                ' result becomes True only here, after every selected stage and both box reads
                ' succeeded without an exception.
                result = True
            Catch ex As Exception

            Finally
                ' Finally runs on every exit, including the early Returns and swallowed
                ' exceptions. It raises an empty status, and fetches the OpenAPI error detail when
                ' LastError is set, while still locked and logged in. It then unlocks, waits, logs
                ' out, waits and closes the logger, in that order.
                RaiseEvent NextDevice("")
                ' Cleanup errors are swallowed by this inner Try, so they cannot replace the value
                ' being returned.
                Try
                    If Me.LastError <> ESDKLIBERROR.NO_ERROR Then
                        Me.GetLastOpenApiError()
                    End If
                    RaiseEvent NextProgress(100)
                    If bolLock = True Then
                        Me.ExitDeviceLock()
                    End If
                    If Me.AFTER_LOGIN_WAIT <> 0 Then
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If
                    If bolLogin = True Then
                        Me.Logout()
                    End If
                    If Me.AFTER_LOGIN_WAIT <> 0 Then
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If
                    If Me.myLogger IsNot Nothing Then
                        Me.myLogger.Close()
                    End If
                    System.GC.Collect()
                Catch ex As Exception

                End Try

            End Try
            ' Reached after the Try completed or its Catch swallowed an exception. Early Returns
            ' inside the Try have already supplied their value by then.
            Return result


        End Function

        Public Function ConfirmAdmin(ByVal m_DeviceManagementInfo As DeviceManagement.CDeviceManagementInfo) As Boolean
            Dim result As Boolean
            Return result
        End Function

        ''' <summary>
        ''' Device exposes m_ResultDevice, which Execute builds. Setting it replaces the result
        ''' object, not the target that WriteDeviceInfo writes.
        ''' </summary>
        Public Property Device() As CDevice Implements IComExecutable.Device
            Get
                Return Me.m_ResultDevice
            End Get
            Set(ByVal Value As CDevice)
                Me.m_ResultDevice = Value
            End Set
        End Property

        ''' <summary>
        ''' Stays False, the Boolean default, until Execute finishes a successful WriteDeviceInfo.
        ''' </summary>
        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                Return m_ExecuteResult
            End Get
        End Property

        ''' <summary>
        ''' Returns -1 when no fault has been recorded. Otherwise the fault code string is converted
        ''' with CInt, so a non-numeric code throws. The setter writes into the existing fault
        ''' object and needs m_Fault to be set already.
        ''' </summary>
        Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                If Not Me.m_Fault Is Nothing Then
                    Return CInt(Me.m_Fault.faultcode)
                Else
                    Return -1
                End If
            End Get
            Set(ByVal Value As Integer)
                Me.m_Fault.faultcode = CStr(Value)
            End Set
        End Property

        Public Property LastErrorInfo() As CSdkSequence.ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                Return Me.m_LastError
            End Get
            Set(ByVal Value As CSdkSequence.ESDKLIBERROR)
                Me.m_LastError = Value
            End Set
        End Property
        ''' <summary>
        ''' Returns a single space, not an empty string, when no fault was recorded. The setter,
        ''' like LastSdkErrorInfo's, needs m_Fault to exist.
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
        ''' Owner window for the audit-log message boxes, and the form that progressSuspend and
        ''' progressResume disable and enable. It must be set before an audit log that is full or
        ''' nearly full is reported, or m_Parent.Enabled throws.
        ''' </summary>
        Private m_Parent As System.Windows.Forms.Form
        Public Property Parent() As System.Windows.Forms.Form Implements IComExecutable.Parent
            Get
                Return m_Parent
            End Get
            Set(ByVal Value As System.Windows.Forms.Form)
                m_Parent = Value
            End Set
        End Property

        ''' <summary>
        ''' Raised with False when progress is suspended for a dialog, and with True when it
        ''' resumes.
        ''' </summary>
        Public Event PauseProgress(ByVal sw As Boolean) Implements IComExecutable.PauseProgress

        Public Event TakEnd() Implements IComExecutable.TakEnd

        ''' <summary>
        ''' Execute passes this field to WriteDeviceInfo, so it must be set before Execute. It
        ''' supplies the host address, load configuration and function selection read by every stage
        ''' and by DevRptCallBack's address filter.
        ''' </summary>
        Public Property DeviceManagementInfo() As DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
            Set(ByVal Value As DeviceManagement.CDeviceManagementInfo)
                m_DeviceManagementInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' WriteDeviceInfo raises 20, 40, 50 and 90 at its stages and 100 in its Finally. Execute
        ''' adds 10 before it and 100 again after it.
        ''' </summary>
        Public Event NextProgress(ByVal percentage As Double) Implements IComExecutable.NextProgress

        ''' <summary>
        ''' True only when the function's load config has DoLoad set and its LoadOption is
        ''' EnumFromDevice. If either test fails, the result is False.
        ''' </summary>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _Function As CEnumDefine.EFunction) As Boolean
            Dim config As CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)

            If config.DoLoad = True AndAlso config.LoadOption = CEnumDefine.ELoadOption.EnumFromDevice Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Looks only at DoLoad. The configuration entry for the function is read without a check
        ''' for Nothing.
        ''' </summary>
        Private Function isDoLoad(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _Function As CEnumDefine.EFunction) As Boolean
            Dim config As CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)

            If config.DoLoad = True Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Kept as given and passed to SaveToCacheFile when Execute succeeds.
        ''' </summary>
        Private m_CryptoKey As String
        ''' <summary>
        ''' Set True by DevRptCallBack when the report for file FILEID_LAST arrives. Each package
        ''' write resets it to False before registering its callbacks, and the wait loops stop on
        ''' it.
        ''' </summary>
        Private m_ReceivedRptCallback As Boolean = False
        ''' <summary>
        ''' The wait loops use this as CALLBACK_TIMEOUT / 12 = 50 idle ticks of 3 seconds, about 150
        ''' seconds without a status report, and as CALLBACK_TIMEOUT * 12 = 7200 for the loop bound.
        ''' The manager's callback timeout of 600 * 1000 ms is the same 600 seconds.
        ''' </summary>
        Private Const CALLBACK_TIMEOUT As Integer = 600 'コールバック待ちタイムアウト時間(秒)
        ''' <summary>
        ''' Written only by Execute and read through ExecuteResult.
        ''' </summary>
        Private m_ExecuteResult As Boolean
        ''' <summary>
        ''' Created anew in each package write. It receives the device reports and is set to Nothing
        ''' in that method's Finally after the callbacks are removed.
        ''' </summary>
        Private m_DevReqManager As DRADEVIO.OpenAPISDK.BaseLayer.DevRequest.DevReqManager

        ''' <summary>
        ''' Built by Execute from the target and the device-side data; it is what Device returns.
        ''' </summary>
        Private m_ResultDevice As DataObjectV55.CDevice

        ''' <summary>
        ''' The pause is signalled before the parent is disabled, and progressResume reverses the
        ''' order, so listeners see the pause for the whole time the form cannot be used.
        ''' </summary>
        Private Sub progressSuspend()
            RaiseEvent PauseProgress(False)
            Me.m_Parent.Enabled = False
        End Sub

        Private Sub progressResume()
            Me.m_Parent.Enabled = True
            RaiseEvent PauseProgress(True)
        End Sub
        ''' <summary>
        ''' Returns an empty string while no logger exists; otherwise the logger's file name, even
        ''' after WriteDeviceInfo has closed it.
        ''' </summary>
        Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                If Me.myLogger Is Nothing Then
                    Return ""
                End If
                Return myLogger.FileName
            End Get
        End Property

        ''' <summary>
        ''' 認証データを比較・書き込みする
        ''' </summary>
        ''' <returns>true/false</returns>
        ''' <remarks></remarks>
        Protected Function WriteAuthData() As Boolean
            ' WriteDeviceInfo calls this only when it detected a change in the authentication
            ' data. It reads the device's authentication data and refuses to write on a conflict.
            ' It then hands the whole job to WriteAuthDataByPackage or sends deletions and
            ' registrations one call at a time, and finally reads the users back. The device's
            ' auth method string decides whether biometric or IC card data is also handled.
            Dim bolIsBioMetric As Boolean = False
            Dim bolIsIcCard As Boolean = False

            ' Reading first means the conflict checks below compare against the device's current
            ' authentication data, not against data from an earlier read.
            If GetAuthData() = False Then
                Return False
            End If
            ' DeviceAuthMethod is compared as an exact, case-sensitive string. Any other value
            ' leaves both flags False, and no biometric or card data is touched in this run.
            If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod = "BiometricAuth" Then
                bolIsBioMetric = True
            End If
            If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod = "CardAuth" Then
                bolIsIcCard = True
            End If

            ' If the device-side AuthSetting in DeviceDataB02 differs from the one in
            ' DeviceDataB01, nothing is written and CONFLICT_AUTHDATA is returned. This happens
            ' before any list is built or any request is sent.
            If Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.Equals(m_targetDevice.DeviceDataB01.Authentication.AuthSetting) = False Then
                LastError = ESDKLIBERROR.CONFLICT_AUTHDATA
                Return False
            End If
            ' When either simple mode on the device side is not None, the edited AuthSetting must
            ' pass IsSameAuthModeForDetailWrite against it, otherwise CONFLICT_AUTHMODE_CHANGE.
            ' When both simple modes are None, the mode comparison is skipped.
            If Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode <> DataObjectV55.Device.UserAuth.CAuthSetting.EAuthModeSimple.None OrElse _
                Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleTrackMode <> DataObjectV55.Device.UserAuth.CAuthSetting.ETrackModeSimple.None Then
                If Not Me.m_targetDevice.DeviceData.Authentication.AuthSetting.IsSameAuthModeForDetailWrite(Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting) Then
                    LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                    Return False
                End If
            End If

            Dim bolIsCreateBox As Boolean = True
            If Me.m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                bolIsCreateBox = False
            End If

            ' The lists that start as Nothing are filled only for the matching auth method. Their
            ' later uses sit behind the same bolIsBioMetric or bolIsIcCard test.
            Dim listAuth1 As DataObjectV55.Device.UserAuth.CUserInfoCollection                      '生体情報を持たないユーザーのリスト
            Dim listAuth2 As DataObjectV55.Device.UserAuth.CUserInfoCollection = Nothing            '生体情報を持つユーザーのリスト
            Dim listBioMetricDel As DataObjectV55.Device.UserAuth.CUserInfoCollection = Nothing     '生体情報削除ユーザーリスト
            Dim listDelTrack As DataObjectV55.Device.UserAuth.CTrackInfoCollection                  '削除するトラックナンバーのリスト
            Dim listDelUser As DataObjectV55.Device.UserAuth.CUserInfoCollection                    '削除するユーザーのリスト
            Dim listIcCardAuth2 As DataObjectV55.Device.UserAuth.CUserInfoCollection = Nothing      'ICカード情報を持つユーザーのリスト
            Dim listIcCardDel As DataObjectV55.Device.UserAuth.CUserInfoCollection = Nothing        'IDカード削除ユーザーリスト
            Dim wPublicUser As DataObjectV55.Device.UserAuth.CUserInfo                              'Publicユーザー情報
            Dim listTrack As DataObjectV55.Device.UserAuth.CTrackInfoCollection                     'トラック情報のリスト
            Dim listAppend As DataObjectV55.Device.UserAuth.CUserInfoCollection                     '追加するユーザーのリスト
            Dim lstRegistBox As DataObjectV55.Device.Box.CUserBoxList

            ' There is no Catch here. An exception propagates to WriteDeviceInfo's Catch, while
            ' Finally still drops the lists and raises an empty status.
            Try
                '必要な情報をリストに仕分ける
                listAppend = Converter.CAuthDataUtility.CreateRegistUserList(Me.m_targetDevice)
                wPublicUser = Converter.CAuthDataUtility.CreateRegistPublicUserSetting(Me.m_targetDevice)
                listTrack = Converter.CAuthDataUtility.CreateRegistTrackList(Me.m_targetDevice)

                ' listAuth1 is used twice: in the package threshold test and as the source for
                ' automatic private box creation at the end.
                listAuth1 = Converter.CAuthDataUtility.CreateAppendUserList(Me.m_targetDevice)
                If bolIsBioMetric Then
                    ' The biometric lists are built only for the device type compared here. Both
                    ' sides go through ToUpper, so letter case in the setting does not matter.
                    If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType.ToUpper().Equals("Au102".ToUpper()) Then
                        listAuth2 = Converter.CAuthDataUtility.CreateBiometricRegiserUserList_Au102(m_targetDevice.DeviceDataB02.Authentication.UserCollection, listAppend)
                        listBioMetricDel = Converter.CAuthDataUtility.CreateBiometricDeleteUserList_Au102(m_targetDevice.DeviceDataB02.Authentication.UserCollection, listAppend)
                    End If
                End If
                If bolIsIcCard Then
                    ' The IC card lists are derived from the device-side user collection and the
                    ' first listAppend, before listAppend is rebuilt without card data.
                    listIcCardAuth2 = Converter.CAuthDataUtility.CreateIcCardRegiserUserList(m_targetDevice.DeviceDataB02.Authentication.UserCollection, listAppend)
                    listIcCardDel = Converter.CAuthDataUtility.CreateIcCardDeleteUserList(m_targetDevice.DeviceDataB02.Authentication.UserCollection, listAppend)
                End If

                ' Deletion lists for users and tracks are built once and serve both the package
                ' threshold test and the one-by-one route.
                listDelUser = Converter.CAuthDataUtility.CreateDeleteUserList(Me.m_targetDevice)
                listDelTrack = Converter.CAuthDataUtility.CreateDeleteTrackList(Me.m_targetDevice)

                'いずれかのリストのレコード件数がデバイス規定の読込件数を超えている場合は
                'パッケージ処理を呼ぶ
                Dim nLimitCount As Integer = Me.FileWriteCount
                ' The package route is taken only on a device with a hard disk and a
                ' FileWriteCount other than -1, and only when one of the five lists is longer than
                ' that count. Example: with FileWriteCount 100, 150 users to register goes to
                ' WriteAuthDataByPackage; exactly 100 does not, since the test is strictly
                ' greater. The biometric and IC card lists are not part of the test.
                If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled AndAlso nLimitCount <> -1 Then
                    If listAppend.Count > nLimitCount OrElse _
                       listTrack.Count > nLimitCount OrElse _
                       listAuth1.Count > nLimitCount OrElse _
                       listDelUser.Count > nLimitCount OrElse _
                       listDelTrack.Count > nLimitCount Then

                        ' The package result is returned as it is, and the one-by-one steps below
                        ' are skipped; Finally still runs.
                        If Me.WriteAuthDataByPackage(bolIsBioMetric, bolIsIcCard) = False Then
                            Return False
                        End If

                        Return True

                    End If
                End If

                '通常の処理
                'AuthModeがMFPの時、IDカード情報を認証情報の登録・更新に加味せず認証情報の比較処理を行う
                listAppend.Clear()
                ' The registration list is rebuilt without IC card data for the one-by-one route.
                ' The first listAppend served only the threshold test and the biometric and IC
                ' card list builders.
                listAppend = Converter.CAuthDataUtility.CreateRegistUserListOmitIcCard(Me.m_targetDevice)

                ' The auth setting is sent only when its EditFlag is Registered, the flag
                ' WriteDeviceInfo sets when the Authentication objects are unequal.
                If m_targetDevice.DeviceData.Authentication.AuthSetting.EditFlag = EEditFlag.Registered Then
                    If Me.WriteDevicePermanentSetting_Authentication() = False Then
                        LastError = ESDKLIBERROR.SET_AUTHSETTING
                        Return False
                    End If
                End If
                'ユーザー認証以外はパッケージ可能と判断し、AuthSettingをm_DeviceData_B02に反映
                Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting = m_targetDevice.DeviceData.Authentication.AuthSetting.Copy

                'Publicユーザーの処理
                If isPublicOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    ' A failure records SET_AUTHSETTING and the method returns False; the remaining
                    ' steps do not run.
                    If Me.WritePublicUser() = False Then
                        LastError = ESDKLIBERROR.SET_AUTHSETTING
                        Return False
                    End If
                End If

                'トラックの削除
                If Me.DeleteTrack(listDelTrack) = False Then
                    'すべての更新を中止
                    LastError = ESDKLIBERROR.DELETE_TRACK
                    ' Tracks are deleted before any are updated or added, and before users are
                    ' touched. A failure here returns before any user change is sent.
                    Return False
                End If

                'トラック登録（TrackManagementがOnの時）（ディレクトリの作成）
                If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    ' Existing tracks are updated first and new ones appended second, both from
                    ' listTrack. Track counters are cleared only after both steps succeeded.
                    If Me.WriteTrackSettingForUpdate(listTrack) = False Then
                        'すべての更新を中止
                        LastError = ESDKLIBERROR.SET_TRACK
                        Return False
                    End If
                    If Me.WriteTrackSettingForAppend(listTrack) = False Then
                        'すべての更新を中止
                        LastError = ESDKLIBERROR.SET_TRACK
                        Return False
                    End If
                    'トラックカウンタクリア（ディスプレイ設定に合わせる)
                    If Me.ClearTrackCounter(listTrack) = False Then
                        LastError = ESDKLIBERROR.SET_TRACK_COUNTER_CLEAR
                        Return False
                    End If
                End If

                ' ディスプレイ機からのユーザー削除
                If Me.DeleteUserAuthSetting(listDelUser) = False Then
                    ' User deletion comes after the track changes and before registration. On
                    ' failure it stops with DELETE_USER and nothing is registered.
                    LastError = ESDKLIBERROR.DELETE_USER
                    Return False
                End If

                'ユーザーの認証データを登録する(いずれかの認証方式がOnの時)
                If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then

                    If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                        ' Track links are checked before registration, so users referring to a
                        ' missing or MODIFIED track are sent without a link.
                        updateLinkTrackID(listAppend, m_targetDevice.DeviceData.Authentication.TrackCollection)
                    End If

                    ' Users are registered with the edited AuthMode. The later counter clear and
                    ' authentication-data writes depend on this step having succeeded.
                    If Me.RegistUserAuthSetting(listAppend, m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode) = False Then
                        LastError = ESDKLIBERROR.SET_USERAUTH
                        Return False
                    End If

                    ' UpdateAuthNo is called after registration with listAppend and the biometric
                    ' or card list, ahead of writing their data. In the one-by-one route the user
                    ' counter clear falls between the two.
                    If bolIsBioMetric Then
                        'Biometricユーザー（AuthNoが異なる場合あり）の更新
                        Converter.CAuthDataUtility.UpdateAuthNo(listAppend, listAuth2)
                    End If
                    If bolIsIcCard Then
                        'ICカードユーザー（AuthNoが異なる場合あり）の更新
                        Converter.CAuthDataUtility.UpdateAuthNo(listAppend, listIcCardAuth2)
                    End If

                    ' ユーザーカウンタクリア（ディスプレイ設定に合わせる）
                    If Me.ClearUserCounter(listAppend) = False Then
                        LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER_CLEAR
                        Return False
                    End If

                    If bolIsBioMetric Then
                        ' Stored biometric data is deleted before the new data is written. Both
                        ' steps come after the user registration and the counter clear.
                        If Me.DeleteUserAuthData(listBioMetricDel) = False Then
                            LastError = ESDKLIBERROR.DELETE_USERAUTH_DATA
                            Return False
                        End If
                        If Me.WriteUserAuthData(listAuth2, False) = False Then
                            LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If
                    End If

                    If bolIsIcCard Then
                        ' Card data follows the same order as biometric data, deleting first and
                        ' then writing, with the same error codes.
                        If Me.DeleteUserAuthData(listIcCardDel) = False Then
                            LastError = ESDKLIBERROR.DELETE_USERAUTH_DATA
                            Return False
                        End If
                        If Me.WriteUserAuthData(listIcCardAuth2, False) = False Then
                            LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If
                    End If

                End If

                ' DeviceDataB02's user collection is emptied and then read from the device with
                ' GetUserAuthSetting. A read failure returns False without setting LastError here.
                Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()
                If Me.GetUserAuthSetting() = False Then
                    Return False
                End If

                ' Private boxes are created only while automatic creation is still on and
                ' authentication is not the server type. WriteDeviceInfo may have switched
                ' automatic creation off. The boxes are derived from listAuth1 against the
                ' device-side user box list.
                If m_CreateUserBoxAuto Then
                    If m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer = False Then
                        Dim addressIndexList As ArrayList = New ArrayList()
                        lstRegistBox = Converter.CAuthDataUtility.CreateRegistBoxList(listAuth1 _
                            , m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, addressIndexList)
                        If Me.CreatePrivateBox(lstRegistBox, m_BoxNameToUserName) = False Then
                            LastError = ESDKLIBERROR.CREATE_BOX_PRIVATE
                            Return False
                        End If
                    End If
                End If

                ' IsModedOperation is set here, after the user and box steps, and WriteAddressData
                ' reads it later in the same run. A changed operation level is written now, and a
                ' failure is reported as GET_OPTION.
                Me.IsModedOperation = isModifiedOperationLevel()
                If Me.IsModedOperation = True Then
                    If WriteOperationLevelSetting() = False Then
                        LastError = CSdkSequence.ESDKLIBERROR.GET_OPTION
                        Return False
                    End If
                End If

            Finally
                ' The lists are dropped and an empty status is raised on every exit, including the
                ' early Returns and the package route.
                listAppend = Nothing
                wPublicUser = Nothing
                listTrack = Nothing
                lstRegistBox = Nothing
                listAuth2 = Nothing
                listBioMetricDel = Nothing
                listIcCardAuth2 = Nothing
                listIcCardDel = Nothing
                listDelUser = Nothing
                listDelTrack = Nothing
                listAuth1 = Nothing
                RaiseEvent NextDevice("")
            End Try

            ' Reached only when every step selected by the auth setting succeeded in the
            ' one-by-one route.
            Return True

        End Function

        ''' <summary>
        ''' Checks each user's track link against the track list before the users are registered. A
        ''' TrackName accepted by isGoodKey is looked up by name; otherwise a TrackID that passes
        ''' isGoodKey and isGoodId is looked up as an integer. If no track is found, or the found
        ''' track is MODIFIED, both TrackName and TrackID are blanked. A Nothing user list or track
        ''' list leaves the users unchanged.
        ''' </summary>
        Private Sub updateLinkTrackID(ByVal userList As DataObjectV55.Device.UserAuth.CUserInfoCollection, ByVal trackList As DataObjectV55.Device.UserAuth.CTrackInfoCollection)
            If userList IsNot Nothing Then
                If trackList Is Nothing Then
                    Return
                End If
                Dim track As DataObjectV55.Device.UserAuth.CTrackInfo = Nothing
                Dim user As DataObjectV55.Device.UserAuth.CUserInfo = Nothing

                ' Example: a user whose TrackName fails isGoodKey and whose TrackID is "7" keeps
                ' the link when track 7 exists unmodified. If track 7 is MODIFIED or absent, both
                ' fields are cleared.
                For index As Integer = 0 To userList.Count - 1
                    user = userList.Item(index)
                    track = Nothing
                    ' When the name passes isGoodKey, the name lookup decides alone; the TrackID
                    ' is not consulted even if the name finds nothing.
                    If isGoodKey(user.AuthUserSetting.TrackName) Then
                        track = trackList.ItemByTrackName(user.AuthUserSetting.TrackName)
                    ElseIf isGoodKey(user.AuthUserSetting.TrackID) AndAlso isGoodId(user.AuthUserSetting.TrackID) Then
                        track = trackList.ItemByTrackID(Convert.ToInt32(user.AuthUserSetting.TrackID))
                    End If
                    If track Is Nothing OrElse track.EditFlag = EEditFlag.MODIFIED Then
                        user.AuthUserSetting.TrackName = ""
                        user.AuthUserSetting.TrackID = ""
                    End If
                Next
            End If
        End Sub

        ''' <summary>
        ''' アドレス帳データを比較・書き込みする
        ''' </summary>
        ''' <returns>true/false</returns>
        ''' <remarks></remarks>
        Protected Function WriteAddressData() As Boolean
            ' Writes the address-book changes. After the conflict checks it builds the
            ' registration, deletion, S/MIME and public-box lists. It then sends them either as
            ' package files or one call at a time, and both routes end with the program page name
            ' and scan setting writes. The device's address data is read first, so the checks
            ' compare against the current device state.
            If GetAddressData() = False Then
                Return False
            End If

            ' Each of the three configuration blocks must equal the device side unless
            ' IsModedOperation is True. A difference stops the stage with DEVICE_CINFIG_CONFLICT
            ' before anything is sent.
            If Not m_targetDevice.DeviceData.Address.AbbrConfiguration.Equals(m_targetDevice.DeviceDataB02.Address.AbbrConfiguration) AndAlso Not IsModedOperation Then
                LastError = CSdkSequence.ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
                Return False
            End If
            If Not m_targetDevice.DeviceData.Address.GroupAbbrConfiguration.Equals(m_targetDevice.DeviceDataB02.Address.GroupAbbrConfiguration) AndAlso Not IsModedOperation Then
                LastError = CSdkSequence.ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
                Return False
            End If
            If Not m_targetDevice.DeviceData.Address.ProgramKeyConfiguration.Equals(m_targetDevice.DeviceDataB02.Address.ProgramKeyConfiguration) AndAlso Not IsModedOperation Then
                LastError = CSdkSequence.ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
                Return False
            End If

            Dim nLimitCount As Integer
            Dim listDelAbbr As DataObjectV55.Device.Address.CAbbrCollection
            Dim listDelGroupAbbr As DataObjectV55.Device.Address.CGroupAbbrCollection
            Dim listDelProgramKey As DataObjectV55.Device.Address.CProgramKeyCollection
            Dim smimeDelList As DataObjectV55.Device.Address.Parameter.CSMimeSettingList = Nothing
            Dim listRegistAbbr As DataObjectV55.Device.Address.CAbbrCollection
            Dim listRegistGroupAbbr As DataObjectV55.Device.Address.CGroupAbbrCollection
            Dim listRegistProgramKey As DataObjectV55.Device.Address.CProgramKeyCollection
            Dim smimeAddList As DataObjectV55.Device.Address.Parameter.CSMimeSettingList = Nothing

            ' Registration lists are built before the deletion lists. The S/MIME and public-box
            ' lists are derived from the registration lists only.
            listRegistAbbr = Converter.CAddressDataUtility.CreateRegistAbbrList(m_targetDevice)
            listRegistGroupAbbr = Converter.CAddressDataUtility.CreateRegistGroupAbbrList(m_targetDevice)
            listRegistProgramKey = Converter.CAddressDataUtility.CreateRegistProgramKeyList(m_targetDevice)
            ' getSetSmimeList fills smimeAddList and smimeDelList, which only the one-by-one route
            ' uses. The package route computes its own S/MIME lists per collection.
            getSetSmimeList(listRegistAbbr, listRegistProgramKey, smimeAddList, smimeDelList)  'smimeを取得

            'Publicボックスの作成対象
            Dim lstAbbrPublicBox As DataObjectV55.Device.Box.CUserBoxList
            Dim lstProgramPublicBox As DataObjectV55.Device.Box.CUserBoxList
            ' Each table maps a box index in the matching public-box list to the number of the
            ' abbreviation or program key that needs that box. updateBoxId reads it once the boxes
            ' exist.
            Dim abbrBoxLinkList As New Hashtable()
            Dim programBoxLinkList As New Hashtable()
            lstAbbrPublicBox = Converter.CAddressDataUtility.CreateCreatePublicBoxList(listRegistAbbr, abbrBoxLinkList)
            lstProgramPublicBox = Converter.CAddressDataUtility.CreateCreatePublicBoxList(listRegistProgramKey, programBoxLinkList)

            listDelAbbr = Converter.CAddressDataUtility.CreateDeleteAbbrList(m_targetDevice)
            listDelGroupAbbr = Converter.CAddressDataUtility.CreateDeleteGroupAbbrList(m_targetDevice)
            listDelProgramKey = Converter.CAddressDataUtility.CreateDeleteProgramKeyList(m_targetDevice)

            'いずれかのリストのレコード件数がデバイス規定の読込件数を超えている場合はパッケージ処理
            nLimitCount = Me.FileWriteCount
            ' Six list counts are tested against FileWriteCount, strictly greater, and only on a
            ' device with a hard disk and a count other than -1. Example: with FileWriteCount 200,
            ' 250 abbreviations to register take the package route. With no hard disk, or with
            ' FileWriteCount -1, the one-by-one route is used whatever the counts.
            If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled AndAlso nLimitCount <> -1 AndAlso _
               (listDelAbbr.Count > nLimitCount OrElse _
                listDelGroupAbbr.Count > nLimitCount OrElse _
                listDelProgramKey.Count > nLimitCount OrElse _
                listRegistAbbr.Count > nLimitCount OrElse _
                listRegistGroupAbbr.Count > nLimitCount OrElse _
                listRegistProgramKey.Count > nLimitCount) Then

                ' Public boxes are created before the address entries are sent. updateBoxId then
                ' writes the new BoxIDs into listRegistAbbr and listRegistProgramKey, so the
                ' registrations carry the device's box IDs. An empty box list skips both steps.
                If lstAbbrPublicBox.Count > 0 Then
                    If CreatePublicBox(lstAbbrPublicBox) Then
                        updateBoxId(listRegistAbbr, lstAbbrPublicBox, abbrBoxLinkList)
                    Else
                        LastError = CSdkSequence.ESDKLIBERROR.CREATE_BOX_PUBLIC
                        Return False
                    End If
                End If
                If lstProgramPublicBox.Count > 0 Then
                    If CreatePublicBox(lstProgramPublicBox) Then
                        updateBoxId(listRegistProgramKey, lstProgramPublicBox, programBoxLinkList)
                    Else
                        LastError = CSdkSequence.ESDKLIBERROR.CREATE_BOX_PUBLIC
                        Return False
                    End If
                End If

                ' When the wait ends without success, WriteAddressDataByPackage returns False
                ' without setting LastError itself.
                If WriteAddressDataByPackage(listRegistAbbr, listRegistProgramKey) = False Then
                    Return False
                End If

                ' TSI and fax settings are written only when isModifiedTsiSetting or
                ' isModifiedFaxSetting report a change, and only after the package wait has
                ' succeeded. A TSI failure is reported as GET_OPTION.
                If isModifiedTsiSetting() Then
                    If WriteTsiSetting() = False Then
                        LastError = CSdkSequence.ESDKLIBERROR.GET_OPTION
                        Return False
                    End If
                End If
                If isModifiedFaxSetting() Then
                    If WriteFaxSetting() = False Then
                        LastError = CSdkSequence.ESDKLIBERROR.SET_PERMANENTFAX
                        Return False
                    End If
                End If
            Else
                '通常の処理
                If DeleteAbbrSmime(smimeDelList) = False Then
                    ' S/MIME deletion failures are reported as DELETE_PROGRAMKEY. This route sends
                    ' in this order: S/MIME deletions; program-key, group and abbreviation
                    ' deletions; public boxes; abbreviation registration and photos; group and
                    ' program-key registration; TSI and fax; and S/MIME additions last.
                    LastError = CSdkSequence.ESDKLIBERROR.DELETE_PROGRAMKEY
                    Return False
                End If

                ''プログラムキーの削除処理
                If DeleteProgramKey(listDelProgramKey) = False Then
                    LastError = CSdkSequence.ESDKLIBERROR.DELETE_PROGRAMKEY
                    Return False
                End If

                If DeleteGroupAbbr(listDelGroupAbbr) = False Then
                    LastError = CSdkSequence.ESDKLIBERROR.DELETE_GROUP_ABBR
                    Return False
                End If

                ''短縮の削除処理
                If DeleteAbbr(listDelAbbr) = False Then
                    LastError = CSdkSequence.ESDKLIBERROR.DELETE_ABBR
                    Return False
                End If

                ' Public boxes are created after all deletions and before any registration, so the
                ' BoxIDs written by updateBoxId are in the entries when RegistAbbr and
                ' RegistProgramKey send them.
                If lstAbbrPublicBox.Count > 0 Then
                    If CreatePublicBox(lstAbbrPublicBox) Then
                        updateBoxId(listRegistAbbr, lstAbbrPublicBox, abbrBoxLinkList)
                    Else
                        LastError = CSdkSequence.ESDKLIBERROR.CREATE_BOX_PUBLIC
                        Return False
                    End If
                End If
                If lstProgramPublicBox.Count > 0 Then
                    If CreatePublicBox(lstProgramPublicBox) Then
                        updateBoxId(listRegistProgramKey, lstProgramPublicBox, programBoxLinkList)
                    Else
                        LastError = CSdkSequence.ESDKLIBERROR.CREATE_BOX_PUBLIC
                        Return False
                    End If
                End If

                ''短縮の登録処理
                If RegistAbbr(listRegistAbbr) = False Then
                    LastError = CSdkSequence.ESDKLIBERROR.REGIST_ABBR
                    Return False
                End If
                ''短縮の顔画像の登録処理
                If WriteAbbrPhotoData(listRegistAbbr) = False Then
                    ' Photo data is sent only after the abbreviations themselves are registered.
                    ' Its failure shares REGIST_ABBR with the registration step.
                    LastError = CSdkSequence.ESDKLIBERROR.REGIST_ABBR
                    Return False
                End If

                ''グループ短縮の登録処理
                If RegistGroupAbbr(listRegistGroupAbbr) = False Then
                    LastError = CSdkSequence.ESDKLIBERROR.REGIST_GROUPABBR
                    Return False
                End If

                ''プログラムキーの登録処理
                If RegistProgramKey(listRegistProgramKey) = False Then
                    LastError = CSdkSequence.ESDKLIBERROR.REGIST_PROGRAMKEY
                    Return False
                End If

                If isModifiedTsiSetting() Then
                    If WriteTsiSetting() = False Then
                        LastError = CSdkSequence.ESDKLIBERROR.GET_OPTION
                        Return False
                    End If
                End If
                If isModifiedFaxSetting() Then
                    If WriteFaxSetting() = False Then
                        LastError = CSdkSequence.ESDKLIBERROR.SET_PERMANENTFAX
                        Return False
                    End If
                End If

                ' S/MIME settings are added after every entry is registered, and a failure is
                ' reported as REGIST_PROGRAMKEY.
                If WriteAbbrSmime(smimeAddList) = False Then
                    LastError = CSdkSequence.ESDKLIBERROR.REGIST_PROGRAMKEY
                    Return False
                End If
            End If

            ' The program page name and, below, the scan settings are handled after either route,
            ' each only when a change is detected.
            If isModifiedProgramPageName() Then
                If WriteProgramPageName() = False Then
                    LastError = CSdkSequence.ESDKLIBERROR.REGIST_PROGRAMKEY
                    Return False
                End If
            End If

            ' The scan settings are compared on the admin PermanentSetting, not on the Address
            ' section. They are written only when DeviceData and DeviceDataB02 differ.
            If Not m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.Equals(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan) Then
                If WriteAbbrScanSetting() = False Then
                    LastError = CSdkSequence.ESDKLIBERROR.REGIST_SCANSETTING
                    Return False
                End If
            End If

            ' Reached only after every address step, the page name and the scan setting succeeded
            ' or were not needed.
            Return True
        End Function

        ''' <summary>
        ''' For every link entry, the box at that index in boxList gives its BoxID to the
        ''' abbreviation whose number is stored as the value. Example: the entry 0 to "15" copies
        ''' boxList(0).BoxID into abbreviation 15's BoxMode. Keys are read as Integer indexes. A
        ''' Nothing or empty box list changes nothing.
        ''' </summary>
        Private Sub updateBoxId(ByVal list As DataObjectV55.Device.Address.CAbbrCollection, ByVal boxList As DataObjectV55.Device.Box.CUserBoxList, ByVal linkList As Hashtable)
            Dim boxInfo As DataObjectV55.Device.Box.CBoxInfo
            Dim abbr As DataObjectV55.Device.Address.CAbbr
            Dim abbrNo As String

            If boxList IsNot Nothing Then
                If boxList.Count = 0 Then
                    Return
                End If
                For Each boxIndex As Integer In linkList.Keys
                    boxInfo = boxList(boxIndex)
                    abbrNo = Convert.ToString(linkList(boxIndex))
                    abbr = list.ItemByAbbrNo(abbrNo)
                    abbr.SendConfiguration.AddressInfo.BoxMode.BoxID = boxInfo.BoxID
                Next
            End If
        End Sub

        ''' <summary>
        ''' Same linking as the abbreviation overload, for program keys looked up with ItemByKeyNo.
        ''' </summary>
        Private Sub updateBoxId(ByVal list As DataObjectV55.Device.Address.CProgramKeyCollection, ByVal boxList As DataObjectV55.Device.Box.CUserBoxList, ByVal linkList As Hashtable)
            Dim boxInfo As DataObjectV55.Device.Box.CBoxInfo
            Dim programKey As DataObjectV55.Device.Address.CProgramKey
            Dim keyNo As String

            If boxList IsNot Nothing Then
                If boxList.Count = 0 Then
                    Return
                End If
                For Each boxIndex As Integer In linkList.Keys
                    boxInfo = boxList(boxIndex)
                    keyNo = Convert.ToString(linkList(boxIndex))
                    programKey = list.ItemByKeyNo(keyNo)
                    programKey.SendConfiguration.AddressInfo.BoxMode.BoxID = boxInfo.BoxID
                Next
            End If
        End Sub

        ''' <summary>
        ''' For each abbreviation and program key to register, the device-side entry is taken from
        ''' DeviceDataB02 at position number - 1, so numbers are treated as 1-based positions. An
        ''' entry whose SmimeData is "Exist" goes to the add list when its setting differs from the
        ''' device side. An entry without S/MIME data adds the device-side setting to the delete
        ''' list when the device side has one. Both ByRef outputs are always replaced with new
        ''' lists, empty when nothing applies.
        ''' </summary>
        Private Sub getSetSmimeList(ByVal abbrList As DataObjectV55.Device.Address.CAbbrCollection, ByVal pgrList As DataObjectV55.Device.Address.CProgramKeyCollection _
            , ByRef addList As DataObjectV55.Device.Address.Parameter.CSMimeSettingList, ByRef delList As DataObjectV55.Device.Address.Parameter.CSMimeSettingList)
            Dim index As Integer
            Dim addSmimeList As New DataObjectV55.Device.Address.Parameter.CSMimeSettingList
            Dim delSmimeList As New DataObjectV55.Device.Address.Parameter.CSMimeSettingList

            For index = 0 To abbrList.Count - 1
                ' Example: AbbrNo "4" reads position 3. If the edited entry has no S/MIME data but
                ' position 3 has SmimeData "Exist", that stored setting is queued for deletion.
                Dim beforeInfo As DataObjectV55.Device.Address.Parameter.CAddressInfo = m_targetDevice.DeviceDataB02.Address.AbbrCollection.Item(CInt(abbrList.Item(index).AbbrNo) - 1).SendConfiguration.AddressInfo
                If abbrList.Item(index).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
                    If Not beforeInfo.SmimeSetting.Equals(abbrList.Item(index).SendConfiguration.AddressInfo.SmimeSetting) Then
                        addSmimeList.Add(abbrList.Item(index).SendConfiguration.AddressInfo.SmimeSetting)
                    End If
                ElseIf beforeInfo.SmimeData = "Exist" Then
                    delSmimeList.Add(beforeInfo.SmimeSetting)
                End If
                beforeInfo = Nothing
            Next

            For index = 0 To pgrList.Count - 1
                Dim beforeInfo As DataObjectV55.Device.Address.Parameter.CAddressInfo = m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection.Item(CInt(pgrList.Item(index).KeyNo) - 1).SendConfiguration.AddressInfo
                If pgrList.Item(index).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
                    If Not beforeInfo.SmimeSetting.Equals(pgrList.Item(index).SendConfiguration.AddressInfo.SmimeSetting) Then
                        addSmimeList.Add(pgrList.Item(index).SendConfiguration.AddressInfo.SmimeSetting)
                    End If
                ElseIf beforeInfo.SmimeData = "Exist" Then
                    delSmimeList.Add(beforeInfo.SmimeSetting)
                End If
                beforeInfo = Nothing
            Next

            addList = addSmimeList
            delList = delSmimeList
        End Sub

        ''' <summary>
        ''' Same comparison as getSetSmimeList, limited to abbreviations, so the package route can
        ''' queue abbreviation S/MIME changes apart from program-key ones.
        ''' </summary>
        Private Sub getSetAbbrSmimeListForPackage(ByVal abbrList As DataObjectV55.Device.Address.CAbbrCollection _
            , ByRef addList As DataObjectV55.Device.Address.Parameter.CSMimeSettingList, ByRef delList As DataObjectV55.Device.Address.Parameter.CSMimeSettingList)
            Dim index As Integer
            Dim addSmimeList As New DataObjectV55.Device.Address.Parameter.CSMimeSettingList
            Dim delSmimeList As New DataObjectV55.Device.Address.Parameter.CSMimeSettingList

            For index = 0 To abbrList.Count - 1
                Dim beforeInfo As DataObjectV55.Device.Address.Parameter.CAddressInfo = m_targetDevice.DeviceDataB02.Address.AbbrCollection.Item(CInt(abbrList.Item(index).AbbrNo) - 1).SendConfiguration.AddressInfo
                If abbrList.Item(index).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
                    If Not beforeInfo.SmimeSetting.Equals(abbrList.Item(index).SendConfiguration.AddressInfo.SmimeSetting) Then
                        addSmimeList.Add(abbrList.Item(index).SendConfiguration.AddressInfo.SmimeSetting)
                    End If
                ElseIf beforeInfo.SmimeData = "Exist" Then
                    delSmimeList.Add(beforeInfo.SmimeSetting)
                End If
                beforeInfo = Nothing
            Next

            addList = addSmimeList
            delList = delSmimeList
        End Sub

        ''' <summary>
        ''' Program-key half of the package S/MIME comparison, using KeyNo - 1 as the DeviceDataB02
        ''' position.
        ''' </summary>
        Private Sub getSetProgramSmimeListForPackage(ByVal pgrList As DataObjectV55.Device.Address.CProgramKeyCollection _
            , ByRef addList As DataObjectV55.Device.Address.Parameter.CSMimeSettingList, ByRef delList As DataObjectV55.Device.Address.Parameter.CSMimeSettingList)
            Dim index As Integer
            Dim addSmimeList As New DataObjectV55.Device.Address.Parameter.CSMimeSettingList
            Dim delSmimeList As New DataObjectV55.Device.Address.Parameter.CSMimeSettingList

            For index = 0 To pgrList.Count - 1
                Dim beforeInfo As DataObjectV55.Device.Address.Parameter.CAddressInfo = m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection.Item(CInt(pgrList.Item(index).KeyNo) - 1).SendConfiguration.AddressInfo
                If pgrList.Item(index).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
                    If Not beforeInfo.SmimeSetting.Equals(pgrList.Item(index).SendConfiguration.AddressInfo.SmimeSetting) Then
                        addSmimeList.Add(pgrList.Item(index).SendConfiguration.AddressInfo.SmimeSetting)
                    End If
                ElseIf beforeInfo.SmimeData = "Exist" Then
                    delSmimeList.Add(beforeInfo.SmimeSetting)
                End If
                beforeInfo = Nothing
            Next

            addList = addSmimeList
            delList = delSmimeList
        End Sub

        Private Sub getDeleteSmimeList(ByVal abbrList As DataObjectV55.Device.Address.CAbbrCollection, ByVal pgrList As DataObjectV55.Device.Address.CProgramKeyCollection _
            , ByRef delList As DataObjectV55.Device.Address.Parameter.CSMimeSettingList)
        End Sub

        ''' <summary>
        ''' Set True just before a package run starts and then ANDed with every file result by
        ''' DevRptCallBack, so one failed report keeps it False for the rest of the run. The timeout
        ''' path of WriteAddressDataByPackage also sets it False.
        ''' </summary>
        Private m_PackageWriteResult As Boolean = False
        ''' <summary>
        ''' Wait-loop ticks left before a timeout. Each 3-second tick subtracts 1, and every
        ''' DevRptSetPackageDataStatus report resets it to 50.
        ''' </summary>
        Private m_CountDownValue As Int32

        ''' <summary>
        ''' Target and executed counts per item kind. A result report sets an executed count to its
        ''' target minus the number of SetErrorList entries; for example, a target of 120 with 3
        ''' errors gives 117.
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
        ''' Defaults to E_Public and is set through the write-only BoxDeleteOption property.
        ''' </summary>
        Private myBoxDeleteOption As CSdkSequence.EUserBoxDeleteOption = CSdkSequence.EUserBoxDeleteOption.E_Public

        ''--------------------------------------------------------------------------------
        Public Function ChangeBoxTypeToPublic(ByVal oUserBoxList As DataObjectV55.Device.Box.CUserBoxList) As Boolean
            ' Both values are passed unchanged to every m_Req.Request call in the loop.
            Dim iIndex As Integer = 0
            Dim NumberOfBox As Integer = 1000

            Dim bolReturn As Boolean = True
            ' Progress text is the resource message followed by total/current/total. Example: with
            ' five boxes, the third in the list gives the message plus "5/3/5". The position
            ' counts every box, including those skipped because they are not Private.
            Dim StrMessage As String = CResourceUtility.GetResourceMessage("ChangeUserBoxOwnerMsg") & oUserBoxList.Count & "/"
            Dim strMsg As String = "/" & oUserBoxList.Count

            '[ChangeUserBoxOwner]所有者をPublicに
            '例
            '　－＞AppReqChangeUserBoxOwner
            '<AppReqChangeUserBoxOwner>  
            '    <OperatorInfo>
            '        <AuthKey>0</AuthKey>
            '    </OperatorInfo>
            '    <LockKey>0</LockKey>
            '    <NewOwnerInfo>
            '        <UserType>Public</UserType> ' "Public", "Registered", "Guest", "Administrator"のいずれか
            '        <UserName>Public</UserName> '文字列1-40byte。 Public:固定値
            '        <ServerIndex>0</ServerIndex> '整数0以上。 Public:0固定
            '        <TrackID>1</TrackID>  '0～999。TrackManagement=On, AuthMode=MFP のかつPublicユーザーの時有効。そうでない場合は無視 Public:1固定
            '    </NewOwnerInfo>
            '    <BoxInfo>  ' １つのユーザーボックスのオーナー情報を変更する
            '        <BoxID>0010</BoxID> 　'必須
            '    </BoxInfo>
            '</AppReqChangeUserBoxOwner>
            '　　　　　　　－＞AppReqChangeUserBoxOwnerResult
            '                <AppReqChangeUserBoxOwnerResult>
            '                </AppReqChangeUserBoxOwnerResult>
            Try

                ' Only boxes whose attribute is exactly "Private" get a request. The loop stops at
                ' the first answer that is not an acknowledgement, leaving later boxes unchanged
                ' and returning False.
                For index As Integer = 0 To oUserBoxList.Count - 1
                    Dim UserBox As DataObjectV55.Device.Box.CBoxInfo = oUserBoxList(index)
                    If UserBox.ComInf.BoxAttribute.Attribute = "Private" Then
                        RaiseEvent NextDevice(StrMessage & (index + 1) & strMsg)
                        ' The new owner is always the Public user with TrackID "1"; AuthKey and
                        ' LockKey come from the current session.
                        Dim TrackID As String = "1"

                        '生成
                        Dim requestbody As String = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>Public</UserType><UserName>Public</UserName><ServerIndex>1</ServerIndex><TrackID>{2}</TrackID></NewOwnerInfo><BoxInfo><BoxID>{3}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", _
                                                               m_AuthKey, m_LockKey, TrackID, UserBox.BoxID)
                        '送受信
                        myLogger.XmlLog("DetailInfoWriteSequence_ChangeBoxTypeToPublic_In", requestbody)
                        ' Request and response are both logged. The response is kept in m_Response
                        ' and tested with IsAck; on a negative answer its fault goes to m_Fault,
                        ' where LastSdkErrorInfo and LastOpenAPIErrorDetail read it.
                        Dim responseMessage As String = m_Req.Request("AppReqChangeUserBoxOwner", iIndex, NumberOfBox, requestbody)
                        myLogger.XmlLog("DetailInfoWriteSequence_ChangeBoxTypeToPublic_Out", responseMessage)

                        '正常終了判定
                        m_Response = responseMessage
                        If CMessageUtility.IsAck(responseMessage, m_MessageNamespace) = False Then
                            m_Fault = CMessageUtility.GetFault(responseMessage, m_MessageNamespace)
                            bolReturn = False
                            log("ChangeBoxTypeToPublic", False, UserBox.BoxID, "Public")
                            Exit For
                        End If

                        log("ChangeBoxTypeToPublic", True, UserBox.BoxID, "Public")

                    End If
                Next
            Catch ex As Exception
                ' Any exception, including one from building or sending the request, gives False
                ' and is logged with "Exception" in place of a box ID.
                bolReturn = False
                log("ChangeBoxTypeToPublic", False, "Exception", "Public")

            End Try
            Return bolReturn

        End Function
        ''' <summary>
        ''' Status text for the caller. Several steps raise an empty string here when they finish.
        ''' </summary>
        Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice
        ''' <summary>
        ''' Target of the reflection lookup in WriteDeviceInfo. It must stay Public and keep its
        ''' single String parameter to match that lookup and the status event's delegate.
        ''' </summary>
        Public Sub OnNextDevice(ByVal sStatus As String)
            RaiseEvent NextDevice(sStatus)
        End Sub

        ''' <summary>
        ''' Handles the two device reports registered by the package writes; reports from any
        ''' address other than the managed host are ignored. A result report either closes the run
        ''' (file FILEID_LAST) or gives one queued file's outcome, which is ANDed into
        ''' m_PackageWriteResult, logged and counted. A status report turns the current item ID into
        ''' a status text and resets the timeout countdown. All exceptions are swallowed here.
        ''' </summary>
        Private Sub DevRptCallBack(ByVal sender As Object, ByVal e As DRADEVIO.OpenAPISDK.BaseLayer.DevRequest.DevReqCallbackArg)
            ' ANDing with True leaves m_PackageWriteResult unchanged, so a successful last-file
            ' report keeps any earlier failure.
            Dim INCREMENT As Boolean = True
            Try
                ' The host address is converted with toIpAddress, the same conversion used when
                ' the callbacks were registered.
                If Not e.DeviceInfo.IPAddress.Equals(CSdkSequence.toIpAddress(Me.m_DeviceManagementInfo.HostAddress)) Then
                    Return
                End If

                If e.OpenAPIMsgName.Equals("DevRptSetPackageDataResult") Then
                    Dim DevRptSetPackageDataResult As CDevRptSetPackageDataResult = New CDevRptSetPackageDataResult()
                    DevRptSetPackageDataResult = CMessageUtility.SetDevRptSetPackageDataResult(e.OpenAPIMessage.OuterXml, m_MessageNamespace)

                    ' The last-file report first folds its own result into m_PackageWriteResult
                    ' and only then sets m_ReceivedRptCallback. The wait loop that stops on the
                    ' flag therefore reads the final result.
                    If DevRptSetPackageDataResult.FileID = FILEID_LAST Then

                        If DevRptSetPackageDataResult.ResultInfo.Result = CResultInfo.ResultEnum.Success Then
                            m_PackageWriteResult = (m_PackageWriteResult And INCREMENT)
                        Else
                            m_PackageWriteResult = False
                        End If
                        m_ReceivedRptCallback = True

                    Else

                        Dim logMessage As String
                        Dim logResult As Boolean = False

                        ' Every other file's result is ANDed in. Example: reports of Success,
                        ' failure and Success leave m_PackageWriteResult False.
                        If DevRptSetPackageDataResult.ResultInfo.Result = CResultInfo.ResultEnum.Success Then
                            logMessage = "I"
                            logResult = True
                        Else
                            logMessage = "E"
                            logResult = False
                        End If
                        m_PackageWriteResult = (m_PackageWriteResult And logResult)


                        ' Each item kind logs and raises a status with its own resource names. It
                        ' writes one report-log line per SetErrorList entry and counts those
                        ' entries; a missing SetErrorList counts as zero.
                        Select Case DevRptSetPackageDataResult.RequestItem
                            Case CDevRptSetPackageDataResult.RequestItemEnum.Abbr
                                Me.log("SetPackageDataResult", logResult, GetMessageResource("Abbr"))
                                RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("Abbr")))

                                Dim NgCount As Integer
                                If DevRptSetPackageDataResult.ResultInfo.SetErrorList Is Nothing Then
                                    NgCount = 0
                                Else
                                    NgCount = DevRptSetPackageDataResult.ResultInfo.SetErrorList.Length
                                    For Each setErr As CSetErrorInfo In DevRptSetPackageDataResult.ResultInfo.SetErrorList
                                        ' The resource text is used as a format string with the
                                        ' entry ID as {0}, and the error code is appended as
                                        ' ({1}).
                                        rptlog(String.Format(GetMessageResource("RegistAbbr") & "({1})", setErr.ID, setErr.SetErrorCode), False)
                                    Next
                                End If

                                ' Example: m_nAbbrTargetCount 80 with 2 error entries sets
                                ' m_nAbbrExecutedCount to 78.
                                m_nAbbrExecutedCount = m_nAbbrTargetCount - NgCount
                                Exit Select

                            ' S/MIME, biometric and card reports are logged and their errors
                            ' written, but they update no count field.
                            Case CDevRptSetPackageDataResult.RequestItemEnum.AbbrSmime
                                Me.log("SetPackageDataResult", logResult, GetMessageResource("AbbrSmime"))
                                RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("AbbrSmime")))

                                Dim NgCount As Integer
                                If DevRptSetPackageDataResult.ResultInfo.SetErrorList Is Nothing Then
                                    NgCount = 0
                                Else
                                    NgCount = DevRptSetPackageDataResult.ResultInfo.SetErrorList.Length
                                    For Each setErr As CSetErrorInfo In DevRptSetPackageDataResult.ResultInfo.SetErrorList
                                        rptlog(String.Format(GetMessageResource("WriteAbbrSmime") & "({1})", setErr.ID, setErr.SetErrorCode), False)
                                    Next
                                End If

                                Exit Select

                            Case CDevRptSetPackageDataResult.RequestItemEnum.BiometricAuthData
                                Me.log("SetPackageDataResult", logResult, GetMessageResource("UserAuthData"))
                                RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("UserAuthData")))

                                Dim NgCount As Integer
                                If DevRptSetPackageDataResult.ResultInfo.SetErrorList Is Nothing Then
                                    NgCount = 0
                                Else
                                    NgCount = DevRptSetPackageDataResult.ResultInfo.SetErrorList.Length
                                    For Each setErr As CSetErrorInfo In DevRptSetPackageDataResult.ResultInfo.SetErrorList
                                        rptlog(String.Format(GetMessageResource("SetUserAuthData") & "({1})", setErr.ID, setErr.SetErrorCode), False)
                                    Next
                                End If

                                Exit Select

                            Case CDevRptSetPackageDataResult.RequestItemEnum.CardAuthData
                                Me.log("SetPackageDataResult", logResult, GetMessageResource("UserAuthData"))
                                RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("UserAuthData")))

                                Dim NgCount As Integer
                                If DevRptSetPackageDataResult.ResultInfo.SetErrorList Is Nothing Then
                                    NgCount = 0
                                Else
                                    NgCount = DevRptSetPackageDataResult.ResultInfo.SetErrorList.Length
                                    For Each setErr As CSetErrorInfo In DevRptSetPackageDataResult.ResultInfo.SetErrorList
                                        rptlog(String.Format(GetMessageResource("SetUserAuthData") & "({1})", setErr.ID, setErr.SetErrorCode), False)
                                    Next
                                End If

                                Exit Select

                            Case CDevRptSetPackageDataResult.RequestItemEnum.GroupAbbr
                                Me.log("SetPackageDataResult", logResult, GetMessageResource("GroupAbbr"))
                                RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("GroupAbbr")))

                                Dim NgCount As Integer
                                If DevRptSetPackageDataResult.ResultInfo.SetErrorList Is Nothing Then
                                    NgCount = 0
                                Else
                                    NgCount = DevRptSetPackageDataResult.ResultInfo.SetErrorList.Length
                                    For Each setErr As CSetErrorInfo In DevRptSetPackageDataResult.ResultInfo.SetErrorList
                                        rptlog(String.Format(GetMessageResource("RegistGroupAbbr") & "({1})", setErr.ID, setErr.SetErrorCode), False)
                                    Next
                                End If

                                m_nGroupAbbrExecutedCount = m_nGroupAbbrTargetCount - NgCount
                                Exit Select

                            Case CDevRptSetPackageDataResult.RequestItemEnum.ProgramKey
                                Me.log("SetPackageDataResult", logResult, GetMessageResource("ProgramKey"))
                                RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("ProgramKey")))

                                Dim NgCount As Integer
                                If DevRptSetPackageDataResult.ResultInfo.SetErrorList Is Nothing Then
                                    NgCount = 0
                                Else
                                    NgCount = DevRptSetPackageDataResult.ResultInfo.SetErrorList.Length
                                    For Each setErr As CSetErrorInfo In DevRptSetPackageDataResult.ResultInfo.SetErrorList
                                        rptlog(String.Format(GetMessageResource("RegistProgramKey") & "({1})", setErr.ID, setErr.SetErrorCode), False)
                                    Next
                                End If

                                m_nProgramKeyExecutedCount = m_nProgramKeyTargetCount - NgCount
                                Exit Select

                            Case CDevRptSetPackageDataResult.RequestItemEnum.ProgramSmime
                                Me.log("SetPackageDataResult", logResult, GetMessageResource("ProgramKeySmime"))
                                RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("ProgramKeySmime")))

                                Dim NgCount As Integer
                                If DevRptSetPackageDataResult.ResultInfo.SetErrorList Is Nothing Then
                                    NgCount = 0
                                Else
                                    NgCount = DevRptSetPackageDataResult.ResultInfo.SetErrorList.Length
                                    For Each setErr As CSetErrorInfo In DevRptSetPackageDataResult.ResultInfo.SetErrorList
                                        rptlog(String.Format(GetMessageResource("WriteProgramKeySmime") & "({1})", setErr.ID, setErr.SetErrorCode), False)
                                    Next
                                End If

                                Exit Select

                            Case CDevRptSetPackageDataResult.RequestItemEnum.Track
                                Me.log("SetPackageDataResult", logResult, GetMessageResource("TrackSetting"))
                                RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("TrackSetting")))

                                Dim NgCount As Integer
                                If DevRptSetPackageDataResult.ResultInfo.SetErrorList Is Nothing Then
                                    NgCount = 0
                                Else
                                    NgCount = DevRptSetPackageDataResult.ResultInfo.SetErrorList.Length
                                    For Each setErr As CSetErrorInfo In DevRptSetPackageDataResult.ResultInfo.SetErrorList
                                        rptlog(String.Format(GetMessageResource("RegistTrackSetting") & "({1})", setErr.ID, setErr.SetErrorCode), False)
                                    Next
                                End If

                                m_nTrackExecutedCount = m_nTrackTargetCount - NgCount
                                Exit Select

                            Case CDevRptSetPackageDataResult.RequestItemEnum.UserAuth
                                Me.log("SetPackageDataResult", logResult, GetMessageResource("UserSetting"))
                                RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("UserSetting")))

                                Dim NgCount As Integer
                                If DevRptSetPackageDataResult.ResultInfo.SetErrorList Is Nothing Then
                                    NgCount = 0
                                Else
                                    NgCount = DevRptSetPackageDataResult.ResultInfo.SetErrorList.Length
                                    For Each setErr As CSetErrorInfo In DevRptSetPackageDataResult.ResultInfo.SetErrorList
                                        rptlog(String.Format(GetMessageResource("RegistUserAuthSetting") & "({1})", setErr.ID, setErr.SetErrorCode), False)
                                    Next
                                End If

                                m_nUserExecutedCount = m_nUserTargetCount - NgCount
                                Exit Select

                            Case CDevRptSetPackageDataResult.RequestItemEnum.Photo
                                Me.log("SetPackageDataResult", logResult, GetMessageResource("Photo"))
                                RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("Photo")))

                                Dim NgCount As Integer
                                If DevRptSetPackageDataResult.ResultInfo.SetErrorList Is Nothing Then
                                    NgCount = 0
                                Else
                                    NgCount = DevRptSetPackageDataResult.ResultInfo.SetErrorList.Length
                                    For Each setErr As CSetErrorInfo In DevRptSetPackageDataResult.ResultInfo.SetErrorList
                                        rptlog(String.Format(GetMessageResource("RegistAbbr") & "({1})", setErr.ID, setErr.SetErrorCode), False)
                                    Next
                                End If

                                m_nAbbrTargetCount = m_nAbbrTargetCount - NgCount
                                Exit Select

                            Case CDevRptSetPackageDataResult.RequestItemEnum.UserBox
                                Me.log("SetPackageDataResult", logResult, GetMessageResource("UserBox"))
                                RaiseEvent NextDevice(String.Format(GetMessageResource("SetPackageDataResult"), GetMessageResource("UserBox")))

                                Dim NgCount As Integer
                                If DevRptSetPackageDataResult.ResultInfo.SetErrorList Is Nothing Then
                                    NgCount = 0
                                Else
                                    NgCount = DevRptSetPackageDataResult.ResultInfo.SetErrorList.Length
                                    For Each setErr As CSetErrorInfo In DevRptSetPackageDataResult.ResultInfo.SetErrorList
                                        rptlog(String.Format(GetMessageResource("CreatePrivateBox") & "({1})", setErr.ID, setErr.SetErrorCode), False)
                                    Next
                                End If

                                m_nAbbrTargetCount = m_nAbbrTargetCount - NgCount
                                Exit Select

                        End Select

                    End If

                ElseIf e.OpenAPIMsgName.Equals("DevRptSetPackageDataStatus") Then

                    ' Status reports look up their FileID in m_HashTableFileID, which each package
                    ' write starts empty. The stored table's key names the kind of file, and its
                    ' value maps each CurrentID to the name shown in the status text.
                    Try

                        Dim DevRptSetPackageDataStatus As CDevRptSetPackageDataStatus = CMessageUtility.SetDevRptSetPackageDataStatus(e.OpenAPIMessage.OuterXml, m_MessageNamespace)
                        ' An unparsable report or an unknown FileID only skips the status text.
                        ' Exit Try leaves the inner block, and the countdown below is still reset.
                        If DevRptSetPackageDataStatus Is Nothing Then
                            'メッセージ受信のタイミングが悪いと例外が発生します
                            '(特にシーケンス開始直後にキャッシュファイルをクリアに失敗したため扱っていたものです）
                            Exit Try
                        End If
                        If Not m_HashTableFileID.ContainsKey(DevRptSetPackageDataStatus.FileID) Then
                            Exit Try
                        End If

                        Dim dictionary As Hashtable = CType(m_HashTableFileID.Item(DevRptSetPackageDataStatus.FileID), Hashtable)

                        Dim fileTypeDictionary As Hashtable
                        ' The kinds are tested in this fixed order, and only the first match
                        ' raises a status. A CurrentID missing from the inner table throws on
                        ' ToString, and the inner Catch swallows it.
                        If dictionary.ContainsKey("DeleteTrackMsg") Then

                            fileTypeDictionary = CType(dictionary.Item("DeleteTrackMsg"), Hashtable)
                            RaiseEvent NextDevice(String.Format(GetMessageResource("DeleteTrackStatusMsg"), fileTypeDictionary.Item(DevRptSetPackageDataStatus.CurrentID).ToString))

                        ElseIf dictionary.ContainsKey("SetTrackSettingAppendMsg") Then

                            fileTypeDictionary = CType(dictionary.Item("SetTrackSettingAppendMsg"), Hashtable)
                            RaiseEvent NextDevice(String.Format(GetMessageResource("SetTrackStatusMsg"), fileTypeDictionary.Item(DevRptSetPackageDataStatus.CurrentID).ToString))

                        ElseIf dictionary.ContainsKey("DeleteUserAuthSettingMsg") Then

                            fileTypeDictionary = CType(dictionary.Item("DeleteUserAuthSettingMsg"), Hashtable)
                            RaiseEvent NextDevice(String.Format(GetMessageResource("DeleteUserStatusMsg"), fileTypeDictionary.Item(DevRptSetPackageDataStatus.CurrentID).ToString))

                        ElseIf dictionary.ContainsKey("RegistUserAuthSettingMsg") Then

                            fileTypeDictionary = CType(dictionary.Item("RegistUserAuthSettingMsg"), Hashtable)
                            RaiseEvent NextDevice(String.Format(GetMessageResource("SetUserStatusMsg"), fileTypeDictionary.Item(DevRptSetPackageDataStatus.CurrentID).ToString))

                        ElseIf dictionary.ContainsKey("CreateUserBoxMsg") Then

                            fileTypeDictionary = CType(dictionary.Item("CreateUserBoxMsg"), Hashtable)
                            RaiseEvent NextDevice(String.Format(GetMessageResource("CreateUserBoxStatusMsg"), fileTypeDictionary.Item(DevRptSetPackageDataStatus.CurrentID).ToString))

                        ElseIf dictionary.ContainsKey("SetUserAuthDataMsg") Then

                            fileTypeDictionary = CType(dictionary.Item("SetUserAuthDataMsg"), Hashtable)
                            RaiseEvent NextDevice(String.Format(GetMessageResource("SetUserAuthDataStatusMsg"), fileTypeDictionary.Item(DevRptSetPackageDataStatus.CurrentID).ToString))

                        ElseIf dictionary.ContainsKey("DeleteUserAuthDataMsg") Then

                            fileTypeDictionary = CType(dictionary.Item("DeleteUserAuthDataMsg"), Hashtable)
                            RaiseEvent NextDevice(String.Format(GetMessageResource("DeleteUserAuthDataStatusMsg"), fileTypeDictionary.Item(DevRptSetPackageDataStatus.CurrentID).ToString))

                        ElseIf dictionary.ContainsKey("SetSMimeMsg") Then

                            fileTypeDictionary = CType(dictionary.Item("SetSMimeMsg"), Hashtable)
                            RaiseEvent NextDevice(String.Format(GetMessageResource("SetSMimeStatusMsg"), fileTypeDictionary.Item(DevRptSetPackageDataStatus.CurrentID).ToString))

                        ElseIf dictionary.ContainsKey("DeleteSMimeMsg") Then

                            fileTypeDictionary = CType(dictionary.Item("DeleteSMimeMsg"), Hashtable)
                            RaiseEvent NextDevice(String.Format(GetMessageResource("DeleteSMimeStatusMsg"), fileTypeDictionary.Item(DevRptSetPackageDataStatus.CurrentID).ToString))

                        ElseIf dictionary.ContainsKey("SetPhotoDataMsg") Then

                            fileTypeDictionary = CType(dictionary.Item("SetPhotoDataMsg"), Hashtable)
                            RaiseEvent NextDevice(String.Format(GetMessageResource("SetPhotoDataStatusMsg"), fileTypeDictionary.Item(DevRptSetPackageDataStatus.CurrentID).ToString))

                        ElseIf dictionary.ContainsKey("SetAbbrMsg") Then

                            fileTypeDictionary = CType(dictionary.Item("SetAbbrMsg"), Hashtable)
                            RaiseEvent NextDevice(String.Format(GetMessageResource("SetAbbrStatusMsg"), fileTypeDictionary.Item(DevRptSetPackageDataStatus.CurrentID).ToString))

                        ElseIf dictionary.ContainsKey("DeleteAbbrMsg") Then

                            fileTypeDictionary = CType(dictionary.Item("DeleteAbbrMsg"), Hashtable)
                            RaiseEvent NextDevice(String.Format(GetMessageResource("DeleteAbbrStatusMsg"), fileTypeDictionary.Item(DevRptSetPackageDataStatus.CurrentID).ToString))

                        ElseIf dictionary.ContainsKey("SetGroupAbbrMsg") Then

                            fileTypeDictionary = CType(dictionary.Item("SetGroupAbbrMsg"), Hashtable)
                            RaiseEvent NextDevice(String.Format(GetMessageResource("SetGroupAbbrStatusMsg"), fileTypeDictionary.Item(DevRptSetPackageDataStatus.CurrentID).ToString))

                        ElseIf dictionary.ContainsKey("DeleteGroupAbbrMsg") Then

                            fileTypeDictionary = CType(dictionary.Item("DeleteGroupAbbrMsg"), Hashtable)
                            RaiseEvent NextDevice(String.Format(GetMessageResource("DeleteGroupAbbrStatusMsg"), fileTypeDictionary.Item(DevRptSetPackageDataStatus.CurrentID).ToString))

                        ElseIf dictionary.ContainsKey("DeleteProgramKeyMsg") Then

                            fileTypeDictionary = CType(dictionary.Item("DeleteProgramKeyMsg"), Hashtable)
                            RaiseEvent NextDevice(String.Format(GetMessageResource("DeleteProgramKeyStatusMsg"), fileTypeDictionary.Item(DevRptSetPackageDataStatus.CurrentID).ToString))

                        ElseIf dictionary.ContainsKey("SetProgramKeyMsg") Then

                            fileTypeDictionary = CType(dictionary.Item("SetProgramKeyMsg"), Hashtable)
                            RaiseEvent NextDevice(String.Format(GetMessageResource("SetProgramKeyStatusMsg"), fileTypeDictionary.Item(DevRptSetPackageDataStatus.CurrentID).ToString))

                        End If
                    Catch ex As Exception
                    End Try

                    ' Any status report, even one that produced no text, restarts the idle timeout
                    ' at 600 / 12 = 50 ticks, about 150 seconds of 3-second sleeps.
                    m_CountDownValue = Convert.ToInt32(CALLBACK_TIMEOUT / 12)

                End If
            Catch ex As Exception
            End Try
        End Sub

        Protected Function WriteAddressDataByPackage(ByVal oRegistAbbrList As DataObjectV55.Device.Address.CAbbrCollection _
            , ByVal oRegistProgramList As DataObjectV55.Device.Address.CProgramKeyCollection) As Boolean

            ' Declared outside the Try so Finally can pass it when removing the callbacks.
            Dim devNotifyDesc As DRADEVIO.OpenAPISDK.BaseLayer.DataModels.DeviceNetDescription = Nothing
            Try

                ' A fresh FileID table for each run, so status reports for files of an earlier run
                ' find no entry.
                m_HashTableFileID = New Hashtable()

                'smime
                Dim OaddList As DataObjectV55.Device.Address.Parameter.CSMimeSettingList = Nothing
                Dim OdelList As DataObjectV55.Device.Address.Parameter.CSMimeSettingList = Nothing
                Dim PaddList As DataObjectV55.Device.Address.Parameter.CSMimeSettingList = Nothing
                Dim PdelList As DataObjectV55.Device.Address.Parameter.CSMimeSettingList = Nothing

                ' S/MIME add and delete lists are computed per collection, because the package
                ' route queues abbreviation and program-key S/MIME files separately.
                getSetAbbrSmimeListForPackage(oRegistAbbrList, OaddList, OdelList)  'smimeを取得
                getSetProgramSmimeListForPackage(oRegistProgramList, PaddList, PdelList)  'smimeを取得

                ' updateForVersion adjusts the address entries in DeviceData before any file is
                ' queued.
                updateForVersion()

                ' m_FileID starts at 0 for each run.
                m_FileID = 0
                devNotifyDesc = New DRADEVIO.OpenAPISDK.BaseLayer.DataModels.DeviceNetDescription()
                devNotifyDesc.IPAddress = CSdkSequence.toIpAddress(Me.m_DeviceManagementInfo.HostAddress)
                ' Reset before the callbacks are registered, so a flag left from an earlier run
                ' cannot end this wait at once.
                m_ReceivedRptCallback = False

                ' A manager is created for each run with a callback timeout of 600 * 1000 = 600000
                ' ms.
                m_DevReqManager = DRADEVIO.OpenAPISDK.BaseLayer.DevRequest.DevReqManagerFactory.CreateInstance()
                m_DevReqManager.SetCallBackTimeout(600 * 1000)

                ' The SSL setting of the request channel decides both the manager's SSL mode and
                ' which callback port is registered.
                If m_Req.UseSSL Then
                    m_DevReqManager.IsSSL = True
                    m_CurrentCallbackPort = Me.m_CallBackPortSsl
                Else
                    m_DevReqManager.IsSSL = False
                    m_CurrentCallbackPort = Me.m_CallBackPort
                End If

                ' The certificate file path is built under the user's local application data
                ' folder, in a fixed subfolder tree.
                Dim DeskTopName As String = System.IO.Path.DirectorySeparatorChar & "DRADEVIO" & System.IO.Path.DirectorySeparatorChar & "PSDA"
                Dim FolderName As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.LocalApplicationData)
                FolderName = FolderName & DeskTopName
                m_DevReqManager.CertificateFile = (String.Format("{0}\Systemdata\Data\syoumei.p12", FolderName))
                ' The status and result callbacks are registered before any file is queued and
                ' removed in Finally, so reports sent during queueing are handled.
                m_DevReqManager.AddDevReqCallback("DevRptSetPackageDataStatus", New DRADEVIO.OpenAPISDK.BaseLayer.DevRequest.DevRptHandler(AddressOf Me.DevRptCallBack), devNotifyDesc, Me.m_CurrentCallbackPort)

                m_DevReqManager.AddDevReqCallback("DevRptSetPackageDataResult", New DRADEVIO.OpenAPISDK.BaseLayer.DevRequest.DevRptHandler(AddressOf Me.DevRptCallBack), devNotifyDesc, Me.m_CurrentCallbackPort)

                ' Files are queued in this order: S/MIME deletions for program keys and then
                ' abbreviations; program-key, group and abbreviation deletions; abbreviation
                ' registrations and photos; groups; program keys; and S/MIME additions. Each
                ' failure returns with its own LastError.
                If DeleteProgramKeySmimeByPackage(PdelList) = False Then
                    LastError = CSdkSequence.ESDKLIBERROR.DELETE_PROGRAMKEY
                    Return False
                End If

                If DeleteAbbrSmimeByPackage(OdelList) = False Then
                    LastError = CSdkSequence.ESDKLIBERROR.DELETE_PROGRAMKEY
                    Return False
                End If

                ''プログラムキーの削除処理
                If DeleteProgramKeyByPackage(m_nProgramKeyExecutedCount, 0) = False Then
                    LastError = CSdkSequence.ESDKLIBERROR.DELETE_PROGRAMKEY
                    Return False
                End If

                If DeleteGroupAbbrByPackage(m_nGroupAbbrExecutedCount, 0) = False Then
                    LastError = CSdkSequence.ESDKLIBERROR.DELETE_GROUP_ABBR
                    Return False
                End If

                ''短縮の削除処理
                If DeleteAbbrByPackage(m_nAbbrExecutedCount, 0) = False Then
                    LastError = CSdkSequence.ESDKLIBERROR.DELETE_ABBR
                    Return False
                End If

                ''短縮の登録処理
                If WriteAbbrByPackage(m_nAbbrExecutedCount, oRegistAbbrList, 0) = False Then
                    LastError = CSdkSequence.ESDKLIBERROR.REGIST_ABBR
                    Return False
                End If
                ''短縮の顔画像の登録処理
                If WriteAbbrPhotoDataByPackage() = False Then
                    LastError = CSdkSequence.ESDKLIBERROR.REGIST_ABBR
                    Return False
                End If

                ''グループ短縮の登録処理
                If WriteGroupAbbrByPackage() = False Then
                    LastError = CSdkSequence.ESDKLIBERROR.REGIST_GROUPABBR
                    Return False
                End If

                ''プログラムキーの登録処理
                If WriteProgramKeyByPackage(oRegistProgramList) = False Then
                    LastError = CSdkSequence.ESDKLIBERROR.REGIST_PROGRAMKEY
                    Return False
                End If

                If WriteAbbrSmimeByPackage(OaddList) = False Then
                    LastError = CSdkSequence.ESDKLIBERROR.REGIST_PROGRAMKEY
                    Return False
                End If
                If WriteProgramKeySmimeByPackage(PaddList) = False Then
                    LastError = CSdkSequence.ESDKLIBERROR.REGIST_PROGRAMKEY
                    Return False
                End If


                ' Set True right before the start, so the results ANDed in by DevRptCallBack start
                ' from success.
                m_PackageWriteResult = True

                ''処理実行指示
                WriteStartByPackage()


                ' Each pass of the wait loop ends if the last-file report arrived; otherwise it
                ' raises progress, spends one tick and sleeps 3 seconds. With no status reports
                ' the loop gives up after 50 ticks, about 150 seconds. Status reports restart the
                ' count, and the 7200-pass bound caps the whole wait at about 6 hours.
                Const COUNT_DOWN As Integer = CALLBACK_TIMEOUT * 12
                Me.m_CountDownValue = Convert.ToInt32(CALLBACK_TIMEOUT / 12)
                For i As Integer = 1 To COUNT_DOWN
                    If Me.m_ReceivedRptCallback Then
                        Exit For
                    End If
                    RaiseProgressEvent(Me.m_ProgressValue)
                    Me.m_CountDownValue = Me.m_CountDownValue - 1
                    ' A timeout sets the result False here, so the Return below fails even if some
                    ' file results were successful.
                    If Me.m_CountDownValue <= 0 Then
                        Me.m_PackageWriteResult = False
                        Exit For
                    Else
                        System.Threading.Thread.Sleep(3 * 1000)
                    End If
                Next
                ' Here, as in WriteAuthDataByPackage, a wait that ends without a last-file report
                ' is treated as failure.
                Return m_PackageWriteResult AndAlso Me.m_ReceivedRptCallback

            Catch ex As Exception
                ' Any exception gives False; Finally still removes the callbacks.
                Return False
            Finally

                ' Errors while removing callbacks are ignored. The manager is dropped either way,
                ' and the next run creates a new one.
                Try
                    If Not m_DevReqManager Is Nothing Then
                        Try
                            m_DevReqManager.DelDevReqCallback("DevRptSetPackageDataStatus", devNotifyDesc, m_CurrentCallbackPort)
                            m_DevReqManager.DelDevReqCallback("DevRptSetPackageDataResult", devNotifyDesc, m_CurrentCallbackPort)

                        Catch ex As Exception
                        End Try
                    End If
                Catch ex As Exception
                End Try
                m_DevReqManager = Nothing

            End Try

        End Function

        ''' <summary>
        ''' Adjusts the edited address data in DeviceData with m_OapVersion before it is packaged.
        ''' Every abbreviation and program key goes through CVersionConvertUtility, and groups are
        ''' updated against the abbreviations. Unless the device's maximum Ifax resolution is
        ''' UltraSuperFine, Ifax entries have their 600 x 600 capability set to "false".
        ''' </summary>
        Private Sub updateForVersion()

            Dim UpdateAll As Boolean = True
            Dim ResolType As Boolean = False
            ' The resolution setting is compared exactly, including letter case; any other value,
            ' or Nothing, leaves ResolType False.
            If "UltraSuperFine".Equals(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Ifax.MaxResolutionSetting) Then
                ResolType = True
            End If

            ' Fax abbreviation and group numbers are collected as normalized integers, for example
            ' "0012" becomes "12", and passed to UpdateProgramKey. For this reason every
            ' abbreviation and group is processed before any program key.
            Dim FaxAbbrList As New System.Collections.Specialized.StringCollection
            Dim FaxGroupAbbrList As New System.Collections.Specialized.StringCollection

            For Each Abbr As DataObjectV55.Device.Address.CAbbr In m_targetDevice.DeviceData.Address.AbbrCollection
                CVersionConvertUtility.UpdateAbbr(Abbr, Me.m_OapVersion)
                If CVersionConvertUtility.IsFaxAddress(Abbr) Then
                    FaxAbbrList.Add(Convert.ToInt32(Abbr.AbbrNo).ToString)
                End If
                'ifax解像度修正
                'Ver4.0まではIfaxは200*100,200*200が最高、Ver4.0以降は600*600も可能
                'Ifax解像度の件から常に対応ver40として画質欄を制御していたが、
                'Ver351ではIfax解像度が200*200の場合に画質欄を有効とするため以下の処理が必要となった
                '(OK105)
                '機種の解像度であって7000iのIfax解像度ではない点注意
                If Not ResolType AndAlso "Ifax".Equals(Abbr.SendConfiguration.AddressInfo.SendMode) Then
                    Abbr.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600 = "false"
                End If

            Next

            ' Groups are updated once, after every abbreviation has been converted, with the
            ' abbreviation collection passed alongside.
            CVersionConvertUtility.UpdateGroup(m_targetDevice.DeviceData.Address.GroupAbbrCollection _
                                      , m_targetDevice.DeviceData.Address.AbbrCollection, Me.m_OapVersion)

            For Each GroupAbbr As DataObjectV55.Device.Address.CGroupAbbr In m_targetDevice.DeviceData.Address.GroupAbbrCollection
                If GroupAbbr.SendGroup = "Fax" Then
                    FaxGroupAbbrList.Add(Convert.ToInt32(GroupAbbr.GroupAbbrNo).ToString)
                End If
            Next

            For Each ProgramKey As DataObjectV55.Device.Address.CProgramKey In m_targetDevice.DeviceData.Address.ProgramKeyCollection
                CVersionConvertUtility.UpdateProgramKey(ProgramKey, FaxAbbrList, FaxGroupAbbrList, Me.m_OapVersion, UpdateAll)
                'ifax解像度修正
                'Ver4.0まではIfaxは200*100,200*200が最高、Ver4.0以降は600*600も可能
                'Ifax解像度の件から常に対応ver40として画質欄を制御していたが、
                'Ver351ではIfax解像度が200*200の場合に画質欄を有効とするため以下の処理が必要となった
                '(OK105)
                '機種の解像度であって7000iのIfax解像度ではない点注意
                If Not ResolType AndAlso "Ifax".Equals(ProgramKey.SendConfiguration.AddressInfo.SendMode) Then
                    ProgramKey.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600 = "false"
                End If
            Next

        End Sub

        ''' <summary>
        ''' Package version of the authentication write, used by WriteAuthData when a list exceeds
        ''' FileWriteCount. It repeats the two conflict checks, registers the report callbacks,
        ''' queues track, user, authentication-data and private-box files, starts the run and waits
        ''' for the last-file report. Counter clears and the operation-level write are sent one at a
        ''' time only after that report arrives. It returns m_PackageWriteResult, so one failed file
        ''' report fails the whole call.
        ''' </summary>
        Protected Function WriteAuthDataByPackage(ByVal bolIsBioMetric As Boolean, ByVal bolIsIcCard As Boolean) As Boolean
            Dim nTrackExecutedCount As Integer
            Dim nUserExecutedCount As Integer
            Dim isTimeout As Boolean
            Dim devNotifyDesc As DRADEVIO.OpenAPISDK.BaseLayer.DataModels.DeviceNetDescription = Nothing

            ' Same conflict checks as in WriteAuthData, made again before any callback is
            ' registered.
            If Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.Equals(m_targetDevice.DeviceDataB01.Authentication.AuthSetting) = False Then
                LastError = ESDKLIBERROR.CONFLICT_AUTHDATA
                Return False
            End If
            If Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode <> DataObjectV55.Device.UserAuth.CAuthSetting.EAuthModeSimple.None OrElse _
                Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleTrackMode <> DataObjectV55.Device.UserAuth.CAuthSetting.ETrackModeSimple.None Then
                If Not Me.m_targetDevice.DeviceData.Authentication.AuthSetting.IsSameAuthModeForDetailWrite(Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting) Then
                    LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                    Return False
                End If
            End If

            Dim bolIsCreateBox As Boolean = True
            If Me.m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                bolIsCreateBox = False
            End If

            ''認証データの比較・書き込み
            Dim listAppend As DataObjectV55.Device.UserAuth.CUserInfoCollection           '追加するユーザーのリスト
            Dim listAuth1 As DataObjectV55.Device.UserAuth.CUserInfoCollection            '生体情報を持たないユーザーのリスト
            Dim listAuth2 As DataObjectV55.Device.UserAuth.CUserInfoCollection = Nothing  '生体情報を持つユーザーのリスト
            Dim listBioMetricDel As DataObjectV55.Device.UserAuth.CUserInfoCollection = Nothing '生体情報削除ユーザーリスト
            Dim listDelUser As DataObjectV55.Device.UserAuth.CUserInfoCollection          '削除するユーザーのリスト
            Dim listDelTrack As DataObjectV55.Device.UserAuth.CTrackInfoCollection        '削除するトラックナンバーのリスト
            Dim wPublicUser As DataObjectV55.Device.UserAuth.CUserInfo                    'Publicユーザー情報
            Dim listTrack As DataObjectV55.Device.UserAuth.CTrackInfoCollection           'トラック情報のリスト
            Dim lstRegistBox As DataObjectV55.Device.Box.CUserBoxList

            '[サーバー認証時の認証データの比較・書き込み]追加
            Dim listIcCardAuth2 As DataObjectV55.Device.UserAuth.CUserInfoCollection = Nothing 'ICカード情報を持つユーザーのリスト
            Dim listIcCardDel As DataObjectV55.Device.UserAuth.CUserInfoCollection = Nothing 'IDカード削除ユーザーリスト

            Try
                ' File numbering and the FileID table start over for this run, so status reports
                ' from an earlier run are not matched.
                m_FileID = 0
                m_HashTableFileID = New Hashtable()
                devNotifyDesc = New DRADEVIO.OpenAPISDK.BaseLayer.DataModels.DeviceNetDescription()
                devNotifyDesc.IPAddress = CSdkSequence.toIpAddress(Me.m_DeviceManagementInfo.HostAddress)
                m_ReceivedRptCallback = False

                m_DevReqManager = DRADEVIO.OpenAPISDK.BaseLayer.DevRequest.DevReqManagerFactory.CreateInstance()
                m_DevReqManager.SetCallBackTimeout(600 * 1000)

                If m_Req.UseSSL Then
                    m_DevReqManager.IsSSL = True
                    m_CurrentCallbackPort = Me.m_CallBackPortSsl
                Else
                    m_DevReqManager.IsSSL = False
                    m_CurrentCallbackPort = Me.m_CallBackPort
                End If

                Dim DeskTopName As String = System.IO.Path.DirectorySeparatorChar & "DRADEVIO" & System.IO.Path.DirectorySeparatorChar & "PSDA"
                Dim FolderName As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.LocalApplicationData)
                FolderName = FolderName & DeskTopName
                m_DevReqManager.CertificateFile = (String.Format("{0}\Systemdata\Data\syoumei.p12", FolderName))
                m_DevReqManager.AddDevReqCallback("DevRptSetPackageDataStatus", New DRADEVIO.OpenAPISDK.BaseLayer.DevRequest.DevRptHandler(AddressOf Me.DevRptCallBack), devNotifyDesc, Me.m_CurrentCallbackPort)

                m_DevReqManager.AddDevReqCallback("DevRptSetPackageDataResult", New DRADEVIO.OpenAPISDK.BaseLayer.DevRequest.DevRptHandler(AddressOf Me.DevRptCallBack), devNotifyDesc, Me.m_CurrentCallbackPort)

                '必要な情報をリストに仕分ける
                listAppend = Converter.CAuthDataUtility.CreateRegistUserListForPackage(Me.m_targetDevice)
                wPublicUser = Converter.CAuthDataUtility.CreateRegistPublicUserSetting(Me.m_targetDevice)
                listTrack = Converter.CAuthDataUtility.CreateRegistTrackListForPackage(Me.m_targetDevice)

                listAuth1 = Converter.CAuthDataUtility.CreateAppendUserList(Me.m_targetDevice)
                If bolIsBioMetric Then
                    ' Here the biometric lists are built whenever the auth method is biometric,
                    ' with no device-type test.
                    listAuth2 = Converter.CAuthDataUtility.CreateBiometricRegiserUserList_Au102(m_targetDevice.DeviceDataB02.Authentication.UserCollection, listAppend)
                    listBioMetricDel = Converter.CAuthDataUtility.CreateBiometricDeleteUserList_Au102(m_targetDevice.DeviceDataB02.Authentication.UserCollection, listAppend)
                End If
                If bolIsIcCard Then
                    listIcCardAuth2 = Converter.CAuthDataUtility.CreateIcCardRegiserUserList(m_targetDevice.DeviceDataB02.Authentication.UserCollection, listAppend)
                    listIcCardDel = Converter.CAuthDataUtility.CreateIcCardDeleteUserList(m_targetDevice.DeviceDataB02.Authentication.UserCollection, listAppend)
                End If

                'AuthModeがMFPの時、IDカード情報を認証情報の登録・更新に加味せず認証情報の比較処理を行う
                listAppend.Clear()
                ' The registration list is rebuilt without IC card data, using the package
                ' builder, after the biometric and card lists were derived from the first one.
                listAppend = Converter.CAuthDataUtility.CreateRegistUserListOmitIcCardForPackage(Me.m_targetDevice)

                listDelUser = Converter.CAuthDataUtility.CreateDeleteUserList(Me.m_targetDevice)
                listDelTrack = Converter.CAuthDataUtility.CreateDeleteTrackList(Me.m_targetDevice)

                ' The auth setting and the Public user are sent directly, before any file is
                ' queued.
                If m_targetDevice.DeviceData.Authentication.AuthSetting.EditFlag = EEditFlag.Registered Then
                    If Me.WriteDevicePermanentSetting_Authentication() = False Then
                        LastError = ESDKLIBERROR.SET_AUTHSETTING
                        Return False
                    End If
                End If
                'ユーザー認証以外はパッケージ可能と判断し、AuthSettingをm_DeviceData_B02に反映
                Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting = m_targetDevice.DeviceData.Authentication.AuthSetting.Copy

                'Publicユーザーの処理
                If isPublicOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    ' A failure records SET_AUTHSETTING and returns False; the remaining steps do not run.
                    If Me.WritePublicUser() = False Then
                        LastError = ESDKLIBERROR.SET_AUTHSETTING
                        Return False
                    End If
                End If

                'トラックの削除
                If Me.DeleteTrackByPackage(listDelTrack, nTrackExecutedCount, 0) = False Then
                    'すべての更新を中止
                    LastError = ESDKLIBERROR.DELETE_TRACK
                    ' nTrackExecutedCount is passed to both track calls and nUserExecutedCount to
                    ' both user calls. Both start at 0 and are not read later in this method.
                    Return False
                End If

                'トラック登録（TrackManagementがOnの時）（ディレクトリの作成）
                If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    If Me.WriteTrackByPackage(listTrack, nTrackExecutedCount, 0) = False Then
                        'すべての更新を中止
                        LastError = ESDKLIBERROR.SET_TRACK
                        Return False
                    End If
                End If

                ' ディスプレイ機からのユーザー削除
                If Me.DeleteUserByPackage(listDelUser, nUserExecutedCount, 0) = False Then
                    LastError = ESDKLIBERROR.DELETE_USER
                    Return False
                End If

                'ユーザーの認証データを登録する(ユーザー情報の登録のみ、いずれかの認証方式がOnの時)
                If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then

                    If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                        ' Track links are checked before the user file is queued, so users
                        ' referring to a missing or MODIFIED track are sent without a link.
                        updateLinkTrackID(listAppend, m_targetDevice.DeviceData.Authentication.TrackCollection)
                    End If

                    If Me.WriteUserByPackage(listAppend, nUserExecutedCount, 0) = False Then
                        LastError = ESDKLIBERROR.SET_USERAUTH
                        Return False
                    End If

                    ' UpdateAuthNo runs after the user file is queued and before the biometric or
                    ' card data files are queued.
                    If bolIsBioMetric Then
                        'Biometricユーザー（AuthNoが異なる場合あり）の更新
                        Converter.CAuthDataUtility.UpdateAuthNo(listAppend, listAuth2)
                    End If
                    If bolIsIcCard Then
                        'ICカードユーザー（AuthNoが異なる場合あり）の更新
                        Converter.CAuthDataUtility.UpdateAuthNo(listAppend, listIcCardAuth2)
                    End If

                    If bolIsBioMetric Then
                        ''--------------------------------------------------------------------------------
                        If Me.DeleteUserAuthDataByPackage(listBioMetricDel) = False Then
                            LastError = ESDKLIBERROR.DELETE_USERAUTH_DATA
                            Return False
                        End If

                        If Me.WriteUserAuthDataByPackage(listAuth2) = False Then
                            LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If

                    End If

                    If bolIsIcCard Then
                        ''--------------------------------------------------------------------------------
                        If Me.DeleteUserAuthDataByPackage(listIcCardDel) = False Then
                            LastError = CSdkSequence.ESDKLIBERROR.DELETE_USERAUTH_DATA
                            Return False
                        End If
                        If Me.WriteUserAuthDataByPackage(listIcCardAuth2) = False Then
                            LastError = CSdkSequence.ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If
                    End If

                End If

                ' Private box files are queued under the same conditions as in WriteAuthData:
                ' automatic creation still on and authentication not the server type.
                If m_CreateUserBoxAuto Then

                    If m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer = False Then
                        Dim addressIndexList As ArrayList = New ArrayList()
                        lstRegistBox = Converter.CAuthDataUtility.CreateRegistBoxList(listAuth1 _
                            , m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, addressIndexList)
                        If Me.CreateUserPrivateBoxByPackage(lstRegistBox, m_BoxNameToUserName) = False Then
                            LastError = ESDKLIBERROR.CREATE_BOX_PRIVATE
                            Return False
                        End If

                    End If
                End If

                ' Set True right before the start, so the file results ANDed in by DevRptCallBack
                ' start from success.
                m_PackageWriteResult = True

                ''処理実行指示
                WriteStartByPackage()


                ' Same wait as in WriteAddressDataByPackage: 50 idle ticks of 3 seconds, reset by
                ' status reports and bounded by 7200 passes. Here a timeout is recorded in
                ' isTimeout instead of m_PackageWriteResult.
                Const COUNT_DOWN As Integer = CALLBACK_TIMEOUT * 12
                Me.m_CountDownValue = Convert.ToInt32(CALLBACK_TIMEOUT / 12)

                For i As Integer = 1 To COUNT_DOWN

                    If Me.m_ReceivedRptCallback Then
                        Exit For
                    End If

                    RaiseProgressEvent(Me.m_ProgressValue)
                    Me.m_CountDownValue = Me.m_CountDownValue - 1

                    If Me.m_CountDownValue <= 0 Then
                        isTimeout = True
                        Exit For
                    Else
                        System.Threading.Thread.Sleep(3 * 1000)
                    End If

                Next

                ' A timeout, or a wait that ends without the last-file report, fails the write
                ' before any counter is cleared.
                If isTimeout OrElse Not Me.m_ReceivedRptCallback Then
                    Return False
                End If

                'トラックカウンタクリア（TrackManagementがOnの時）（ディスプレイ設定に合わせる)
                If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    ' Track and user counters are cleared one at a time, and only after the device
                    ' reported the last file.
                    If Me.ClearTrackCounter(listTrack) = False Then
                        LastError = ESDKLIBERROR.SET_TRACK_COUNTER_CLEAR
                        Return False
                    End If
                End If
                ' ユーザーカウンタクリア（いずれかの認証方式がOnの時）（ディスプレイ設定に合わせる）
                If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    If Me.ClearUserCounter(listAppend) = False Then
                        LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER_CLEAR
                        Return False
                    End If
                End If
                ' As in WriteAuthData, IsModedOperation is set last, so the address stage that
                ' follows sees it.
                Me.IsModedOperation = isModifiedOperationLevel()
                If Me.IsModedOperation = True Then
                    If WriteOperationLevelSetting() = False Then
                        LastError = CSdkSequence.ESDKLIBERROR.GET_OPTION
                        Return False
                    End If
                End If

            Finally
                ' Lists are dropped and an empty status is raised on every exit. The callbacks are
                ' then removed, even after an early Return or an exception.
                listAppend = Nothing
                wPublicUser = Nothing
                listTrack = Nothing
                lstRegistBox = Nothing
                listAuth2 = Nothing
                listBioMetricDel = Nothing
                listIcCardAuth2 = Nothing
                listIcCardDel = Nothing
                listDelUser = Nothing
                listDelTrack = Nothing
                listAuth1 = Nothing
                RaiseEvent NextDevice("")

                Try
                    If Not m_DevReqManager Is Nothing Then
                        Try
                            m_DevReqManager.DelDevReqCallback("DevRptSetPackageDataStatus", devNotifyDesc, m_CurrentCallbackPort)
                            m_DevReqManager.DelDevReqCallback("DevRptSetPackageDataResult", devNotifyDesc, m_CurrentCallbackPort)

                        Catch ex As Exception
                        End Try
                    End If
                Catch ex As Exception
                End Try
                ' The manager is dropped, so a later package write creates and configures its own.
                m_DevReqManager = Nothing

            End Try

            ' Reached after the wait and the one-by-one steps succeeded. It returns the ANDed
            ' package result, which a failed file report has set False.
            Return m_PackageWriteResult

        End Function

        ''' <summary>
        ''' Write-only; it stores the chosen option in myBoxDeleteOption, replacing the E_Public
        ''' default.
        ''' </summary>
        Public WriteOnly Property BoxDeleteOption() As CSdkSequence.EUserBoxDeleteOption
            Set(ByVal Value As CSdkSequence.EUserBoxDeleteOption)
                myBoxDeleteOption = Value
            End Set
        End Property

    End Class
End Namespace
