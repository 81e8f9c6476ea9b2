' Loads one device's settings for a bulk copy, either from the local data folder using the crypto
' key or by connecting to the device, and then offers the result in many older data-object
' formats. Execute always reads the local file first and asks isLoadFromDevice whether any
' function must come from the device. If one must, LoadDeviceInfo connects, confirms the SSL
' state, logs in, reads settings into m_targetDevice and always logs out. Execute then merges the
' chosen parts into m_ResultDevice and writes that back to the local file. Progress and pauses are
' reported through NextProgress and PauseProgress, and TaskEnd marks completion. The Device and
' DeviceDataList getters convert m_ResultDevice only when a caller reads them.
Imports DRADEVIO.bt.psa.v4.SdkLibV53.ComSequence
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.SdkLibV53.Logger
Imports DRADEVIO.bt.psa.v4.SdkLibV53.Gui
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth

Namespace SdkLibV53.ExecutableTask
    Public Class CBulkCopySourceDeviceLoadTask
        Inherits CSdkSequence
        Implements IExecutableTask

        ''' <summary>
        ''' Read once in the constructor from the application option file, and passed to every
        ''' DataData conversion in Device and DeviceDataList, so the converted data follows these
        ''' options rather than anything stored on the device.
        ''' </summary>
        Private m_AppOption As AppOption.CAppOption

        Public Event OnProgress(ByVal percentage As Integer)

        '処理結果
        Private m_ResultDevice As DataObjectV53.CDevice

        'DEVモデルが追加される可能性のある項目の割り当ては下記の変数で行う事
        'パスワード等のその他の識別値

        '暗号キー
        Private m_CryptoKey As String

        '処理結果
        Private m_ExecuteResult As Boolean

        ''' <summary>
        ''' Owner of every dialog LoadDeviceInfo shows, and the form that progressSuspend disables
        ''' and progressResume re-enables. It must be set through Parent before a device load can
        ''' reach a dialog, because both helpers touch its Enabled property.
        ''' </summary>
        Private m_Parent As Form

        ''' <summary>
        ''' Raised exactly once per Execute call, from its Finally block, so it fires on success, on
        ''' failure and after a swallowed exception alike.
        ''' </summary>
        Public Event TaskEnd() Implements IExecutableTask.TaskEnd

        ''' <summary>
        ''' The constructor opens the logger with this name. Setting LogFileName later changes only
        ''' the stored value, not the logger that is already open.
        ''' </summary>
        Private m_LogFileName As String

        ''' <summary>
        ''' Set by LoadDeviceInfo: to Other when an exception is caught, and by its Finally block
        ''' when LastError is not NO_ERROR. The authentication checks in Execute report through
        ''' FaultStatus instead.
        ''' </summary>
        Private m_ErrorCode As IExecutableTask.EErrorCode

        '2015.07.10 データオブジェクトを取出す際に、TYPEを指定する為の変数
        Private m_DeviceDataList() As v2.DataObject.IDevice


        ''' <summary>
        ''' The base constructor receives the log and data folders. This constructor then swaps the
        ''' base class logger for one named after logFileName, so this task's log uses the caller's
        ''' file name.
        ''' </summary>
        Public Sub New(ByVal _LogFolder As String, ByVal logFileName As String, ByVal _DataFolder As String, ByVal _CryptoKey As String)
            MyBase.New(_LogFolder, _DataFolder)
            Me.m_CryptoKey = _CryptoKey

            'ログファイルは操作対象のデバイス管理情報のファイル名を引き継ぐ
            If MyLogger IsNot Nothing Then
                ' The existing logger is closed before its reference is dropped, so two loggers
                ' are never held at once.
                MyLogger.Close()
                MyLogger = Nothing
            End If

            m_LogFileName = logFileName
            MyLogger = New CFileLogger(Me.m_LogFolder, m_LogFileName)

            ' Options are loaded once per task instance and reused by every format conversion
            ' below.
            m_AppOption = AppOption.CAppOption.CreateInstance(Gui.Utility.CConst.APPOPTION_FILE_NAME)

        End Sub

        '読込処理
        Public Sub Execute() Implements IExecutableTask.Execute

            ' ExecuteResult and ErrorCode are meaningful only after TaskEnd. An exception caught
            ' here leaves m_ExecuteResult at whatever value it last held, which is False on a
            ' fresh instance.
            Try

                'GUI:再描画処理
                Application.DoEvents()
                ' Execute raises 10 here; LoadDeviceInfo continues at 20 and finishes at 100.
                RaiseEvent NextProgress(10.0)

                ' The local copy is read in every mode, so it is the base for any part of the
                ' result that is not refreshed from the device.
                m_targetDevice = CLocalFileConctol.LoadLocalFile(m_DataFolder, m_DeviceManagementInfo, m_CryptoKey)
                ' The loaded device takes its SysObjectId from the current management info rather
                ' than from the stored file.
                If m_targetDevice IsNot Nothing Then m_targetDevice.SysObjectId = m_DeviceManagementInfo.SysObjectId

                ' In local-file management the stored copy is the whole result, and success means
                ' only that LoadLocalFile returned a device.
                If m_DeviceManagementInfo.IsLocalFileManagement Then
                    If m_targetDevice Is Nothing Then
                        m_ExecuteResult = False
                    Else
                        m_ExecuteResult = True
                    End If
                    m_ResultDevice = m_targetDevice.Copy()
                Else
                    ' When no local copy exists, a new empty CDevice is used, so any part not read
                    ' from the device comes out empty instead of Nothing.
                    If m_targetDevice Is Nothing Then
                        m_targetDevice = New DataObjectV53.CDevice
                    End If
                    m_ResultDevice = m_targetDevice.Copy()
                    ' LastError is cleared before any device work, so a value left from an earlier
                    ' call cannot leak into this run's result.
                    m_LastError = ESDKLIBERROR.NO_ERROR

                    ' The device is contacted only if DeviceUser, Authentication or Address is
                    ' both enabled and set to FromDevice. Otherwise the local copy is accepted as
                    ' it is and the run counts as a success.
                    If isLoadFromDevice(m_DeviceManagementInfo) Then
                        m_ExecuteResult = LoadDeviceInfo()
                        If m_ExecuteResult Then
                            ' Only freshly read parts replace the local ones. The admin setting is
                            ' always taken from the device, while authentication and address are
                            ' taken only when their own function loads from the device. Example:
                            ' Address FromDevice with Authentication from file gives device
                            ' address and scan data but locally stored authentication.
                            m_ResultDevice.DeviceDataB02.DeviceAdminSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy()
                            If isLoadFromDevice(m_DeviceManagementInfo, CEnumDefine.EFunction.EFunction_Authentication) Then
                                m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy()
                            End If
                            If isLoadFromDevice(m_DeviceManagementInfo, CEnumDefine.EFunction.EFunction_Address) Then
                                m_ResultDevice.DeviceDataB02.Address = m_targetDevice.DeviceDataB02.Address.Copy()
                                ' The scan permanent setting is refreshed together with the
                                ' address book and keeps its local value when Address is not read
                                ' from the device.
                                m_ResultDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.Copy()
                            End If
                            ' DeviceData receives a full copy of the device's DeviceDataB02, not
                            ' the merged DeviceDataB02 built above.
                            m_ResultDevice.DeviceData = m_targetDevice.DeviceDataB02.Copy()
                            ' Saved only after a successful device read, so a failed or cancelled
                            ' load never overwrites the local file. The same folder, management
                            ' info and key are used, so a later LoadLocalFile with those values
                            ' reads this merged result.
                            CLocalFileConctol.WriteToLocalFile(m_ResultDevice, m_DeviceManagementInfo, m_DataFolder, m_CryptoKey)
                        End If
                    Else
                        m_ExecuteResult = True
                    End If
                End If

                ' This check runs on the final result whatever its source, local file or device.
                ' It can turn a successful load into a failure. TrackAccount or None simple mode gives
                ' ConflictAuthData, and server authentication gives ConflictAuthServer.
                If m_DeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.EFunction_Authentication).DoLoad Then
                    ' The simple-mode test comes first, so a device whose simple mode is
                    ' TrackAccount or None and which also uses server authentication reports
                    ' ConflictAuthData.
                    If m_ResultDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.TrackAccount OrElse m_ResultDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.None Then
                        m_ExecuteResult = False
                        m_DeviceManagementInfo.FaultStatus = CDeviceManagementInfo.EFaultStatus.ConflictAuthData
                    ElseIf m_ResultDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer() Then
                        m_ExecuteResult = False
                        m_DeviceManagementInfo.FaultStatus = CDeviceManagementInfo.EFaultStatus.ConflictAuthServer
                    End If
                End If

            Catch ex As Exception

            Finally

                '処理終了通知
                RaiseEvent TaskEnd()
            End Try

        End Sub

        ''' <summary>
        ''' Runs the device session as a fixed sequence of steps: connect, SSL confirmation, login,
        ''' support messages, WSDL, scan settings, common admin data, authentication, address book,
        ''' then boxes. It returns False at the first failing step, with LastError set. The Finally
        ''' block runs on every path, including early returns. It maps LastError to m_ErrorCode,
        ''' waits, logs out and closes the logger.
        ''' </summary>
        Public Function LoadDeviceInfo() As Boolean

            '処理成功・失敗に関するエラー番号を初期化
            LastError = ESDKLIBERROR.NO_ERROR
            ' The SDK error number is cleared along with LastError, so the error mapping in
            ' Finally reflects only this call.
            LastSdkError = 0

            ' Later steps write into m_targetDevice and the SSL dialog reads certificate data from
            ' it, so an object must exist even when this method is called without Execute.
            If m_targetDevice Is Nothing Then
                m_targetDevice = New DataObjectV53.CDevice
            End If

            RaiseEvent NextProgress(20.0)

            Try

                ' Only a password mismatch reported by GetLastOpenApiError gives the user a second
                ' chance: the communication settings dialog edits the management info and one more
                ' Connect is tried. Any other failure, or a failed retry, ends with CONNECT.
                If Not (Connect(m_DeviceManagementInfo)) Then
                    GetLastOpenApiError()
                    'パスワードが一致しない
                    If LastOapError_ErrorDetails.Equals(COapError.PasswordMismatch) Then
                        'パスワード画面の提示
                        Dim __FCommunicationSetting As New FCommunicationSetting
                        __FCommunicationSetting.DeviceManagementInfoData = m_DeviceManagementInfo
                        ' The progress display is paused and the parent disabled while a modal
                        ' dialog is open. Every exit after this point calls progressResume, so the
                        ' parent is never left disabled.
                        progressSuspend()
                        If __FCommunicationSetting.ShowDialog(m_Parent) = DialogResult.Cancel Then
                            __FCommunicationSetting.Dispose()
                            progressResume()
                            LastError = ESDKLIBERROR.USER_CANCEL
                            Return False
                        End If
                        progressResume()
                        ' The dialog's copy of the management info replaces the field, so the
                        ' retried Connect and every later step use the edited settings.
                        m_DeviceManagementInfo = __FCommunicationSetting.DeviceManagementInfoData
                        __FCommunicationSetting.Dispose()
                        If Not (Connect(m_DeviceManagementInfo)) Then
                            LastError = ESDKLIBERROR.CONNECT
                            Return False
                        End If
                    Else
                        LastError = ESDKLIBERROR.CONNECT
                        Return False
                    End If
                End If

                'SSL通信の場合は確認
                If m_DeviceManagementInfo.OpenApiInfo.SSLOn Then
                    ' On an SSL connection the user must confirm the certificate before login. The
                    ' issuer, subject and validity term are shown as they stand in
                    ' m_targetDevice.AdminDeviceInfo at this point.
                    Dim f As New FSSLWarning

                    progressSuspend()

                    f.DeviceName = m_DeviceManagementInfo.RegisterName
                    f.DeviceIPAddress = m_DeviceManagementInfo.HostAddress
                    f.ModelName = m_DeviceManagementInfo.ModelName
                    f.GroupName = m_DeviceManagementInfo.GroupName

                    f.Issuer = m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Issuer
                    f.Subject = m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Subject
                    f.Term = m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Validity.GetTerm
                    Dim resultDialog As DialogResult = f.ShowDialog(m_Parent)
                    ' Only Yes accepts the certificate and records ConfirmedSsl on the management
                    ' info. Any other dialog result is treated as a user cancel.
                    If resultDialog = Windows.Forms.DialogResult.Yes Then
                        m_DeviceManagementInfo.OpenApiInfo.ConfirmedSsl = True
                    Else
                        f.Dispose()
                        progressResume()
                        LastError = ESDKLIBERROR.USER_CANCEL
                        Return False
                    End If
                    f.Dispose()
                    f = Nothing

                    progressResume()

                ElseIf Not m_DeviceManagementInfo.OpenApiInfo.SSLOn Then
                    ' On a non-SSL connection the user must accept the unencrypted session by
                    ' pressing OK; any other result cancels with USER_CANCEL.
                    progressSuspend()
                    Dim Ffssl As New FSSLNone
                    Ffssl.RegisterName = m_DeviceManagementInfo.RegisterName
                    Ffssl.IpAddress = m_DeviceManagementInfo.HostAddress
                    Ffssl.GroupName = m_DeviceManagementInfo.GroupName
                    Ffssl.ModelName = m_DeviceManagementInfo.ModelName
                    Dim resultDialog As DialogResult = Ffssl.ShowDialog(m_Parent)
                    ' The dialog is disposed before its result is tested. This is fine because the
                    ' result was already copied into resultDialog.
                    Ffssl.Dispose()
                    If resultDialog <> Windows.Forms.DialogResult.OK Then
                        progressResume()
                        LastError = ESDKLIBERROR.USER_CANCEL
                        Return False
                    End If

                    progressResume()

                End If

                'ログイン
                For i As Integer = 0 To 1
                    ' Login is tried at most twice. Trace: i = 0 fails, so the admin password
                    ' dialog updates the management info; i = 1 succeeds and the loop exits. If i
                    ' = 1 fails too, the result is LOGIN. A cancel in the dialog ends with
                    ' USER_CANCEL, and a first-try success never shows the dialog.
                    If Login() Then
                        Exit For
                    Else
                        '2回目も失敗 = パスワードの不一致
                        If i = 1 Then
                            LastError = ESDKLIBERROR.LOGIN
                            Return False
                        End If
                    End If
                    '認証パスワード入力画面を表示
                    Dim authPasswordInputView As New AdminPasswordInputView
                    authPasswordInputView.DeviceManagementInfo = m_DeviceManagementInfo
                    progressSuspend()
                    If authPasswordInputView.ShowDialog(Me.m_Parent) = DialogResult.Cancel Then
                        progressResume()
                        LastError = ESDKLIBERROR.USER_CANCEL
                        Return False
                    End If
                    ' The credentials entered in the dialog replace the management info, so the
                    ' second Login uses them.
                    m_DeviceManagementInfo = authPasswordInputView.DeviceManagementInfo
                    progressResume()
                Next

                ' Thread.Sleep takes milliseconds, so AFTER_LOGIN_WAIT is a pause in milliseconds
                ' after login. Zero skips the wait.
                If AFTER_LOGIN_WAIT <> 0 Then
                    System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                End If

                'ログアウトの設定があればここで取得
                GetSupportMessage()

                'WSDL情報の取得
                GetWsdlInf()

                RaiseEvent NextProgress(30.0)
                '禁則文字、文字種類は本体設定の読込と同時に行わないと取得作業中にオペレーションが入ってくると処理が通らない

                'スキャン設定の読込処理
                If Not (GetDevicePermanentSetting_Scan()) Then
                    '管理者情報が取得できることが前提なので、失敗した場合はエラーとしてしまう
                    LastError = ESDKLIBERROR.GETSCANSETTING
                    ' A scan-setting failure gets its own LastError, which the Finally mapping
                    ' sends to EErrorCode.Other through Case Else.
                    Return False
                End If

                '共通管理者情報の取得
                If Not (GetAdminDataCommon()) Then
                    '管理者情報が取得できることが前提なので、失敗した場合はエラーとしてしまう
                    Return False
                End If

                'GUI:進捗線表示処理
                RaiseEvent NextProgress(50.0)

                '認証情報の取得
                Dim f3 As CLoadConfig = m_DeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.EFunction_Authentication)

                ' Authentication is read only when it is enabled and set to FromDevice. A simple
                ' mode of None fails at once with CONFLICT_AUTHDATA. Within this method
                ' TrackAccount is not rejected; Execute's later check on the merged result rejects
                ' it.
                If f3.DoLoad AndAlso f3.LoadOption = CEnumDefine.ELoadOption.FromDevice Then
                    If Not (GetAuthData()) Then

                        Return False
                    Else
                        '簡易認証モードの場合、エラー扱いとする
                        If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.None Then
                            LastError = ESDKLIBERROR.CONFLICT_AUTHDATA
                            Return False
                        End If

                        '認証サーバーが設定されている場合、エラー
                        If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                            ' This path records CONFLICT_AUTHSERVER but does not return, so the
                            ' remaining steps still run. Finally maps it to ConflictAuthServer,
                            ' and Execute's later check sets ExecuteResult to False and
                            ' FaultStatus to ConflictAuthServer.
                            LastError = ESDKLIBERROR.CONFLICT_AUTHSERVER
                        End If
                    End If
                End If

                'アドレス帳情報の取得
                RaiseEvent NextProgress(80.0)

                Dim LoadConfigAddress As CLoadConfig = m_DeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.EFunction_Address)
                ' Same rule as authentication: the address book is read only when it is both
                ' enabled and set to FromDevice.
                If LoadConfigAddress.DoLoad AndAlso LoadConfigAddress.LoadOption = CEnumDefine.ELoadOption.FromDevice Then
                    If Not (GetAddressData()) Then

                        Return False
                    End If
                End If

                RaiseEvent NextProgress(90.0)

                ' Box data is read when Address or Authentication is a load function. The box
                ' limit comes from the device's user box configuration. A value that
                ' Convert.ToInt32 cannot convert throws, and the Catch below turns that into
                ' EErrorCode.Other.
                If m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.EFunction_Address) OrElse m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.EFunction_Authentication) Then
                    If Not (GetBoxData(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox))) Then

                        Return False
                    End If

                End If

                ' This is the only True return. A CONFLICT_AUTHSERVER set earlier still reaches
                ' the error mapping in Finally even on this path.
                Return True

            Catch ex As System.Exception
                ' The Catch has no Return, so the function yields its default False. If LastError
                ' was also set, the Finally mapping then replaces Other with the mapped code.
                m_ErrorCode = IExecutableTask.EErrorCode.Other

            Finally

                ' Errors raised during cleanup are swallowed, so they cannot replace the
                ' function's return value or skip TaskEnd in Execute.
                Try
                    RaiseEvent NextProgress(100.0)


                    'エラー内容
                    If Not (LastError = ESDKLIBERROR.NO_ERROR) Then
                        GetLastOpenApiError()
                        Select Case LastError
                            Case ESDKLIBERROR.CONFLICT_AUTHDATA
                                m_ErrorCode = IExecutableTask.EErrorCode.ConflictAuthData
                            Case ESDKLIBERROR.CONFLICT_AUTHSERVER
                                m_ErrorCode = IExecutableTask.EErrorCode.ConflictAuthServer
                            Case ESDKLIBERROR.USER_CANCEL
                                m_ErrorCode = IExecutableTask.EErrorCode.Cancel
                            Case ESDKLIBERROR.CONNECT
                                m_ErrorCode = IExecutableTask.EErrorCode.Connect
                            Case ESDKLIBERROR.LOGIN
                                m_ErrorCode = IExecutableTask.EErrorCode.Login
                            Case Else
                                m_ErrorCode = IExecutableTask.EErrorCode.Other
                        End Select

                    End If

                    ' The same millisecond wait is applied both before and after logout, matching
                    ' the wait after login.
                    If AFTER_LOGIN_WAIT <> 0 Then
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If
                    '必ずログアウトする
                    Logout()

                    If AFTER_LOGIN_WAIT <> 0 Then
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If

                    Try
                        ' This closes the logger opened by the constructor, so logging for this
                        ' task ends when the device session ends.
                        If MyLogger IsNot Nothing Then
                            MyLogger.Close()
                        End If
                    Catch ex As System.Exception
                    End Try

                Catch ex As System.Exception
                End Try

            End Try

        End Function

        '読込処理
        Public Property Device As v2.DataObject.CDevice Implements v2.Plugin.InterfaceDefine.IExecutableTask.Device
            Get
                'Featureのバージョンは呼出し元にて設定する
                Dim _Device As v2.DataObject.CDevice
                ' Each read converts m_ResultDevice anew and returns a fresh V20 object. The
                ' setter discards its value, so assignments through Device have no effect.
                _Device = DataConvertV53.UnityToUnity.V53toV20.CConvertDevice.DeviceToV20(Me.m_ResultDevice)
                _Device.DeviceDataB02 = DataConvertV53.UnityToUnity.V53toV20.CConvertDevice.DataDataToV20(Me.m_ResultDevice.DeviceDataB02, Me.m_AppOption)

                Return _Device
            End Get
            Set(ByVal Value As v2.DataObject.CDevice)

            End Set
        End Property

        '処理結果
        Public ReadOnly Property ExecuteResult() As Boolean Implements IExecutableTask.ExecuteResult
            Get
                Return Me.m_ExecuteResult
            End Get
        End Property

        ''' <summary>
        ''' Must be set before Execute whenever a device load may show dialogs.
        ''' </summary>
        Public Property Parent() As Form Implements IExecutableTask.Parent
            Get
                Return Me.m_Parent
            End Get
            Set(ByVal Value As Form)
                Me.m_Parent = Value
            End Set
        End Property

        Public Property DeviceManagementInfo() As DeviceManagement.CDeviceManagementInfo Implements IExecutableTask.DeviceManagementInfo
            Get
                ' LoadDeviceInfo may replace this instance with one edited in a dialog, so reading
                ' it after TaskEnd returns the settings actually used, including any FaultStatus
                ' set by Execute.
                Return m_DeviceManagementInfo
            End Get
            Set(ByVal Value As DeviceManagement.CDeviceManagementInfo)
                m_DeviceManagementInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns True as soon as DeviceUser, Authentication or Address loads from the device,
        ''' checked in that order. Example: only Address set to FromDevice gives True on the third
        ''' test.
        ''' </summary>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean

            If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.EFunction_DeviceUser) Then
                Return True
            End If

            If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.EFunction_Authentication) Then
                Return True
            End If

            If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.EFunction_Address) Then
                Return True
            End If

            Return False

        End Function

        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo, _
                                            ByVal _Function As CEnumDefine.EFunction) As Boolean
            Dim LoadConfig As CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
            ' Both conditions are required. A function with DoLoad True but a load option other
            ' than FromDevice counts as not loading from the device.
            If LoadConfig.DoLoad AndAlso LoadConfig.LoadOption = CEnumDefine.ELoadOption.FromDevice Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' The pause event is raised before the parent is disabled, and on resume the parent is
        ''' re-enabled before the event is raised. The Running argument is False while paused and
        ''' True when running again.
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
        ''' Changing this after construction does not reopen or rename the logger already created.
        ''' </summary>
        Public Property LogFileName() As String Implements IExecutableTask.LogFileName
            Get
                Return m_LogFileName
            End Get
            Set(ByVal Value As String)
                m_LogFileName = Value
            End Set
        End Property

        ''' <summary>
        ''' Only error paths write m_ErrorCode, so a successful run leaves any earlier or externally
        ''' set value in place.
        ''' </summary>
        Public Property ErrorCode() As IExecutableTask.EErrorCode Implements IExecutableTask.ErrorCode
            Get
                Return Me.m_ErrorCode
            End Get
            Set(ByVal Value As IExecutableTask.EErrorCode)
                Me.m_ErrorCode = Value
            End Set
        End Property

        ''' <summary>
        ''' The array is built on the first read and cached. A later Execute does not rebuild it
        ''' unless the setter first stores Nothing.
        ''' </summary>
        Public Property DeviceDataList() As v2.DataObject.IDevice() Implements IExecutableTask.DeviceDataList
            Get

                If m_DeviceDataList Is Nothing Then
                    ' Twenty-two slots cover indexes 0 to 21. Only 0 to 20 are filled below, so
                    ' index 21 stays Nothing, which GetDevice skips.
                    Dim count As Integer = 22
                    ReDim m_DeviceDataList(count - 1)

                    ' Slot 0 holds a V53 copy of the result itself. The later slots hold
                    ' conversions into older formats.
                    m_DeviceDataList(0) = Me.m_ResultDevice.Copy()

                    '[DefineDeviceTypeが新たに追加されたタイミングでアップグレードで修正する箇所]
                    Dim _deviceV23 As v2.DataObjectV23.CDevice
                    Dim _deviceV20 As v2.DataObject.CDevice
                    Dim _deviceV30 As v3.DataObjectV30.CDevice
                    Dim _deviceV31 As v3.DataObjectV31.CDevice
                    Dim _deviceV322 As v4.DataObjectV322.CDevice
                    Dim _deviceV32 As v3.DataObjectV32.CDevice
                    Dim _deviceV345 As v4.DataObjectV345.CDevice
                    Dim _deviceV34 As v4.DataObjectV34.CDevice
                    Dim _deviceV401 As v4.DataObjectV401.CDevice
                    Dim _deviceV40 As v4.DataObjectV40.CDevice
                    Dim _deviceV41 As v4.DataObjectV41.CDevice
                    Dim _deviceV421 As v4.DataObjectV421.CDevice
                    Dim _deviceV422 As v4.DataObjectV422.CDevice
                    Dim _deviceV42 As v4.DataObjectV42.CDevice
                    Dim _deviceV50 As v4.DataObjectV50.CDevice
                    Dim _deviceV511s As v4.DataObjectV511s.CDevice
                    Dim _deviceV512s As v4.DataObjectV512s.CDevice
                    Dim _deviceV51 As v4.DataObjectV51.CDevice

                    ' Every slot follows the same three steps: convert and copy the device,
                    ' replace DeviceDataB02 with separately converted data, then convert the Abbr
                    ' collection. The data overwrite comes after the device copy, so the
                    ' separately converted data is what ends up stored.
                    Dim _deviceV521 As New v4.DataObjectV521.CDevice
                    '2016.5.16
                    'コピーをとってからDataData部分を上書きする
                    _deviceV521 = DataConvertV53.UnityToUnity.V53toV521.CConvertDevice.DeviceToV521(Me.m_ResultDevice).Copy()
                    ' Only the V521, V52, V51 and V50 data conversions receive IsMonoMachine; the
                    ' older targets are converted without it.
                    _deviceV521.DeviceDataB02 = DataConvertV53.UnityToUnity.V53toV521.CConvertDevice.DataDataToV521(Me.m_ResultDevice.DeviceDataB02, Me.m_AppOption, Me.m_ResultDevice.IsMonoMachine).Copy
                    'Abbrの変換
                    _deviceV521.DeviceDataB02.Address.AbbrCollection = DataConvertV53.UnityToUnity.V53toV521.Address.CAbbr.Convert(Me.m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(1) = _deviceV521

                    Dim _deviceV52 As New v4.DataObjectV52.CDevice
                    '2016.5.16
                    'コピーをとってからDataData部分を上書きする
                    _deviceV52 = DataConvertV53.UnityToUnity.V53toV52.CConvertDevice.DeviceToV52(Me.m_ResultDevice).Copy()
                    _deviceV52.DeviceDataB02 = DataConvertV53.UnityToUnity.V53toV52.CConvertDevice.DataDataToV52(Me.m_ResultDevice.DeviceDataB02, Me.m_AppOption, Me.m_ResultDevice.IsMonoMachine).Copy
                    'Abbrの変換
                    _deviceV52.DeviceDataB02.Address.AbbrCollection = DataConvertV53.UnityToUnity.V53toV52.Address.CAbbr.Convert(Me.m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(2) = _deviceV52

                    '2015.08.07 device.HistoryInfo追加
                    _deviceV51 = New v4.DataObjectV51.CDevice
                    _deviceV51 = DataConvertV53.UnityToUnity.V53toV51.CConvertDevice.DeviceToV51(Me.m_ResultDevice).Copy()
                    _deviceV51.DeviceDataB02 = DataConvertV53.UnityToUnity.V53toV51.CConvertDevice.DataDataToV51(Me.m_ResultDevice.DeviceDataB02, Me.m_AppOption, Me.m_ResultDevice.IsMonoMachine).Copy
                    'Abbrの変換
                    _deviceV51.DeviceDataB02.Address.AbbrCollection = DataConvertV53.UnityToUnity.V53toV51.Address.CAbbr.Convert(Me.m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(3) = _deviceV51

                    '2015.08.07 device.HistoryInfo追加
                    _deviceV50 = New v4.DataObjectV50.CDevice
                    _deviceV50 = DataConvertV53.UnityToUnity.V53toV50.CConvertDevice.DeviceToV50(Me.m_ResultDevice).Copy()
                    _deviceV50.DeviceDataB02 = DataConvertV53.UnityToUnity.V53toV50.CConvertDevice.DataDataToV50(Me.m_ResultDevice.DeviceDataB02, Me.m_AppOption, Me.m_ResultDevice.IsMonoMachine).Copy
                    'Abbrの変換
                    _deviceV50.DeviceDataB02.Address.AbbrCollection = DataConvertV53.UnityToUnity.V53toV50.Address.CAbbr.Convert(Me.m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(4) = _deviceV50

                    '2016.03.16
                    _deviceV512s = New v4.DataObjectV512s.CDevice
                    ' The V512s and V511s conversions use lowercase-named methods under V53tov512s
                    ' and V53tov511s; these names are used exactly as declared.
                    _deviceV512s = DataConvertV53.UnityToUnity.V53tov512s.CConvertDevice.Devicetov512s(Me.m_ResultDevice).Copy()
                    _deviceV512s.DeviceDataB02 = DataConvertV53.UnityToUnity.V53tov512s.CConvertDevice.DataDatatov512s(Me.m_ResultDevice.DeviceDataB02, Me.m_AppOption).Copy
                    ''Abbrの変換
                    _deviceV512s.DeviceDataB02.Address.AbbrCollection = DataConvertV53.UnityToUnity.V53tov512s.Address.CAbbr.Convert(Me.m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(5) = _deviceV512s

                    '2015.08.25
                    _deviceV511s = New v4.DataObjectV511s.CDevice
                    _deviceV511s = DataConvertV53.UnityToUnity.V53tov511s.CConvertDevice.Devicetov511s(Me.m_ResultDevice).Copy()
                    _deviceV511s.DeviceDataB02 = DataConvertV53.UnityToUnity.V53tov511s.CConvertDevice.DataDatatov511s(Me.m_ResultDevice.DeviceDataB02, Me.m_AppOption).Copy
                    ''Abbrの変換
                    _deviceV511s.DeviceDataB02.Address.AbbrCollection = DataConvertV53.UnityToUnity.V53tov511s.Address.CAbbr.Convert(Me.m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(6) = _deviceV511s

                    '2015.06.18 device.HistoryInfo追加
                    _deviceV422 = New v4.DataObjectV422.CDevice
                    _deviceV422 = DataConvertV53.UnityToUnity.V53toV422.CConvertDevice.DeviceToV422(Me.m_ResultDevice).Copy()
                    _deviceV422.DeviceDataB02 = DataConvertV53.UnityToUnity.V53toV422.CConvertDevice.DataDataToV422(Me.m_ResultDevice.DeviceDataB02, Me.m_AppOption).Copy
                    'Abbrの変換
                    _deviceV422.DeviceDataB02.Address.AbbrCollection = DataConvertV53.UnityToUnity.V53toV422.Address.CAbbr.Convert(Me.m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(7) = _deviceV422

                    '2015.06.18 device.HistoryInfo追加
                    _deviceV421 = New v4.DataObjectV421.CDevice
                    _deviceV421 = DataConvertV53.UnityToUnity.V53toV421.CConvertDevice.DeviceToV421(Me.m_ResultDevice).Copy()
                    _deviceV421.DeviceDataB02 = DataConvertV53.UnityToUnity.V53toV421.CConvertDevice.DataDataToV421(Me.m_ResultDevice.DeviceDataB02, Me.m_AppOption).Copy
                    'Abbrの変換
                    _deviceV421.DeviceDataB02.Address.AbbrCollection = DataConvertV53.UnityToUnity.V53toV421.Address.CAbbr.Convert(Me.m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(8) = _deviceV421

                    _deviceV42 = New v4.DataObjectV42.CDevice
                    _deviceV42 = DataConvertV53.UnityToUnity.V53toV42.CConvertDevice.DeviceToV42(Me.m_ResultDevice).Copy()
                    '2016.02.22
                    _deviceV42.DeviceDataB02 = DataConvertV53.UnityToUnity.V53toV42.CConvertDevice.DataDataToV42(Me.m_ResultDevice.DeviceDataB02, Me.m_AppOption).Copy()
                    'Abbrの変換
                    _deviceV42.DeviceDataB02.Address.AbbrCollection = DataConvertV53.UnityToUnity.V53toV42.Address.CAbbr.Convert(Me.m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(9) = _deviceV42

                    _deviceV41 = New v4.DataObjectV41.CDevice
                    _deviceV41 = DataConvertV53.UnityToUnity.V53toV41.CConvertDevice.DeviceToV41(Me.m_ResultDevice).Copy()
                    _deviceV41.DeviceDataB02 = DataConvertV53.UnityToUnity.V53toV41.CConvertDevice.DataDataToV41(Me.m_ResultDevice.DeviceDataB02, Me.m_AppOption).Copy
                    'Abbrの変換
                    _deviceV41.DeviceDataB02.Address.AbbrCollection = DataConvertV53.UnityToUnity.V53toV41.Address.CAbbr.Convert(Me.m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(10) = _deviceV41

                    _deviceV345 = New v4.DataObjectV345.CDevice
                    _deviceV345 = DataConvertV53.UnityToUnity.V53toV345.CConvertDevice.DeviceToV345(Me.m_ResultDevice).Copy()
                    _deviceV345.DeviceDataB02 = DataConvertV53.UnityToUnity.V53toV345.CConvertDevice.DataDataToV345(Me.m_ResultDevice.DeviceDataB02, Me.m_AppOption).Copy
                    'Abbrの変換
                    _deviceV345.DeviceDataB02.Address.AbbrCollection = DataConvertV53.UnityToUnity.V53toV345.Address.CAbbr.Convert(Me.m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(11) = _deviceV345

                    _deviceV401 = New v4.DataObjectV401.CDevice
                    _deviceV401 = DataConvertV53.UnityToUnity.V53toV401.CConvertDevice.DeviceToV401(Me.m_ResultDevice).Copy()
                    _deviceV401.DeviceDataB02 = DataConvertV53.UnityToUnity.V53toV401.CConvertDevice.DataDataToV401(Me.m_ResultDevice.DeviceDataB02, Me.m_AppOption).Copy
                    'Abbrの変換
                    _deviceV401.DeviceDataB02.Address.AbbrCollection = DataConvertV53.UnityToUnity.V53toV401.Address.CAbbr.Convert(Me.m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(12) = _deviceV401

                    _deviceV34 = New v4.DataObjectV34.CDevice
                    _deviceV34 = DataConvertV53.UnityToUnity.V53toV34.CConvertDevice.DeviceToV34(Me.m_ResultDevice).Copy()
                    _deviceV34.DeviceDataB02 = DataConvertV53.UnityToUnity.V53toV34.CConvertDevice.DataDataToV34(Me.m_ResultDevice.DeviceDataB02, Me.m_AppOption).Copy
                    'Abbrの変換
                    _deviceV34.DeviceDataB02.Address.AbbrCollection = DataConvertV53.UnityToUnity.V53toV34.Address.CAbbr.Convert(Me.m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(13) = _deviceV34

                    _deviceV322 = New v4.DataObjectV322.CDevice
                    _deviceV322 = DataConvertV53.UnityToUnity.V53toV322.CConvertDevice.DeviceToV322(Me.m_ResultDevice).Copy()
                    _deviceV322.DeviceDataB02 = DataConvertV53.UnityToUnity.V53toV322.CConvertDevice.DataDataToV322(Me.m_ResultDevice.DeviceDataB02, Me.m_AppOption).Copy
                    'Abbrの変換
                    _deviceV322.DeviceDataB02.Address.AbbrCollection = DataConvertV53.UnityToUnity.V53toV322.Address.CAbbr.Convert(Me.m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(14) = _deviceV322

                    _deviceV40 = New v4.DataObjectV40.CDevice
                    _deviceV40 = DataConvertV53.UnityToUnity.V53toV40.CConvertDevice.DeviceToV40(Me.m_ResultDevice).Copy()
                    _deviceV40.DeviceDataB02 = DataConvertV53.UnityToUnity.V53toV40.CConvertDevice.DataDataToV40(Me.m_ResultDevice.DeviceDataB02, Me.m_AppOption).Copy
                    'Abbrの変換
                    _deviceV40.DeviceDataB02.Address.AbbrCollection = DataConvertV53.UnityToUnity.V53toV40.Address.CAbbr.Convert(Me.m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(15) = _deviceV40

                    _deviceV32 = New v3.DataObjectV32.CDevice
                    _deviceV32 = DataConvertV53.UnityToUnity.V53toV32.CConvertDevice.DeviceToV32(Me.m_ResultDevice).Copy()
                    _deviceV32.DeviceDataB02 = DataConvertV53.UnityToUnity.V53toV32.CConvertDevice.DataDataToV32(Me.m_ResultDevice.DeviceDataB02, Me.m_AppOption).Copy
                    'Abbrの変換
                    _deviceV32.DeviceDataB02.Address.AbbrCollection = DataConvertV53.UnityToUnity.V53toV32.Address.CAbbr.Convert(Me.m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(16) = _deviceV32

                    _deviceV31 = New v3.DataObjectV31.CDevice
                    _deviceV31 = DataConvertV53.UnityToUnity.V53toV31.CConvertDevice.DeviceToV31(Me.m_ResultDevice).Copy()
                    _deviceV31.DeviceDataB02 = DataConvertV53.UnityToUnity.V53toV31.CConvertDevice.DataDataToV31(Me.m_ResultDevice.DeviceDataB02, Me.m_AppOption).Copy
                    'Abbrの変換
                    _deviceV31.DeviceDataB02.Address.AbbrCollection = DataConvertV53.UnityToUnity.V53toV31.Address.CAbbr.Convert(Me.m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(17) = _deviceV31

                    _deviceV30 = New v3.DataObjectV30.CDevice
                    ' V30 is built from the V31 object, not from the V53 result, so anything V31
                    ' conversion drops is also missing in V30.
                    _deviceV30 = DataConvertV53.UnityToUnity.V31toV30.CConvertDevice.DeviceToV30(_deviceV31).Copy()
                    _deviceV30.DeviceDataB02 = DataConvertV53.UnityToUnity.V31toV30.CConvertDevice.DataDataToV30(_deviceV31.DeviceDataB02).Copy
                    'Abbrの変換
                    _deviceV30.DeviceDataB02.Address.AbbrCollection = DataConvertV53.UnityToUnity.V31toV30.Address.CAbbr.Convert(_deviceV31.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(18) = _deviceV30


                    _deviceV23 = New v2.DataObjectV23.CDevice
                    ' The chain continues: V23 is built from V30, and V20 from V23. Neither of
                    ' these two slots gets an Abbr conversion.
                    _deviceV23 = DataConvertV53.UnityToUnity.V30toV23.CConvertDevice.DeviceToV23(_deviceV30).Copy()
                    _deviceV23.DeviceDataB02 = DataConvertV53.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(_deviceV30.DeviceDataB02).Copy
                    'Abbrの変換
                    'データ割愛

                    m_DeviceDataList(19) = _deviceV23

                    _deviceV20 = New v2.DataObject.CDevice
                    _deviceV20 = v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DeviceToV20(_deviceV23).Copy()
                    _deviceV20.DeviceDataB02 = v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(_deviceV23.DeviceDataB02).Copy
                    'Abbrの変換
                    'データ割愛

                    m_DeviceDataList(20) = _deviceV20

                End If

                ' Returns the cached array, which may also be one supplied earlier through the
                ' setter.
                Return m_DeviceDataList

            End Get
            Set(ByVal Value As v2.DataObject.IDevice())
                m_DeviceDataList = Value
            End Set
        End Property

        ''' <summary>
        ''' A linear search by Key that returns the first match, skips Nothing slots and returns
        ''' Nothing when no key matches. It searches m_DeviceDataList directly, so that array must
        ''' first be built by reading DeviceDataList or assigned through its setter.
        ''' </summary>
        Public Function GetDevice(ByVal key As String) As v2.DataObject.IDevice Implements IExecutableTask.GetDevice

            For Each o As v2.DataObject.IDevice In Me.m_DeviceDataList

                If o IsNot Nothing AndAlso o.Key.Equals(key) Then
                    Return o
                End If
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Percentages raised across Execute and LoadDeviceInfo are 10, 20, 30, 50, 80, 90 and 100.
        ''' The 100 comes from LoadDeviceInfo's Finally, so it is sent on failures too.
        ''' </summary>
        Public Event NextProgress(ByVal percentage As Double) Implements IExecutableTask.NextProgress

        ''' <summary>
        ''' Raised only by progressSuspend and progressResume, around each modal dialog in
        ''' LoadDeviceInfo.
        ''' </summary>
        Public Event PauseProgress(ByVal Running As Boolean) Implements IExecutableTask.PauseProgress

    End Class
End Namespace
