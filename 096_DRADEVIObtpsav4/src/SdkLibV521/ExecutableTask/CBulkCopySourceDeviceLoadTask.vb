' Reads one device's settings for a bulk copy and keeps the outcome as a result device. The
' settings come from the device's encrypted local file, or over a live connection for the
' functions set to load from the device. Execute drives the run: it loads the local file, and
' calls LoadDeviceInfo when any of admin setting, authentication or address is set to load from
' the device. It then merges the freshly read sections into the result and writes that back to the
' local file. LoadDeviceInfo connects, confirms SSL, logs in and reads each section, pausing
' progress and disabling the parent form around every dialog, and its Finally block always logs
' out. Afterwards Device and DeviceDataList hand out the result in older data formats, while
' ExecuteResult and ErrorCode report success and the kind of failure.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4.SdkLibV521.Gui
Imports DRADEVIO.bt.psa.v4.SdkLibV521.ComSequence
Namespace SdkLibV521.ExecutableTask
    ''' <summary>
    ''' 一括コピー用の読み込みのタスク
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CBulkCopySourceDeviceLoadTask
        Inherits CSdkSequence
        Implements IExecutableTask

        '共通データ
        Private m_AppOption As AppOption.CAppOption             'アプリオプション

        ''' <summary>
        ''' 進捗通知イベント
        ''' </summary>
        ''' <param name="percentage">0～100で指定する</param>
        ''' <remarks></remarks>
        Public Event OnProgress(ByVal percentage As Integer)

        ''' <summary>
        ''' The device handed to callers. It starts as a copy of m_targetDevice, the object the
        ''' reads fill in, and only sections loaded from the device are copied over it afterwards,
        ''' so a failed read leaves the earlier copy in place.
        ''' </summary>
        Private m_ResultDevice As DataObjectV521.CDevice
        ''' <summary>
        ''' The same key is passed to the local file load and to the write back, so it must serve
        ''' for both reading and writing the file.
        ''' </summary>
        Private m_CryptoKey As String
        ''' <summary>
        ''' Set by Execute. An exception reaching Execute's Catch makes it False, and the
        ''' authentication mode check can turn it False even after a successful read.
        ''' </summary>
        Private m_ExecuteResult As Boolean
        ''' <summary>
        ''' Owner of every dialog shown during LoadDeviceInfo. progressSuspend and progressResume
        ''' dereference it, so it must be set through Parent before a run that can show a dialog.
        ''' </summary>
        Private m_Parent As System.Windows.Forms.Form

        ''' <summary>
        ''' Raised from Execute's Finally block, so listeners get it once per Execute call whether
        ''' the run succeeded, failed or threw.
        ''' </summary>
        Public Event TaskEnd As IExecutableTask.TaskEndEventHandler Implements IExecutableTask.TaskEnd

        ''' <summary>
        ''' Name given to the file logger built in the constructor. Changing it later through
        ''' LogFileName does not rebuild that logger.
        ''' </summary>
        Private m_LogFileName As String
        ''' <summary>
        ''' Filled only by LoadDeviceInfo: its Catch sets OTHER_ERROR and its Finally maps LastError
        ''' to a task error code. Execute's own authentication check sets FaultStatus instead and
        ''' leaves this field as it is.
        ''' </summary>
        Private m_ErrorCode As IExecutableTask.EErrorCode
        ''' <summary>
        ''' Cache of the fifteen converted devices built on the first DeviceDataList read. It stays
        ''' Nothing until then.
        ''' </summary>
        Private m_DeviceDataList As DataObject.IDevice()

        ''' <summary>
        ''' Carries progress percentages: 10 from Execute, then 20, 30, 50, 80, 90 and 100 from
        ''' LoadDeviceInfo.
        ''' </summary>
        Public Event NextProgress As IExecutableTask.NextProgressEventHandler Implements IExecutableTask.NextProgress
        ''' <summary>
        ''' Raised with False just before a dialog is shown and with True after it closes, so
        ''' listeners can stop and restart their progress display.
        ''' </summary>
        Public Event PauseProgress As IExecutableTask.PauseProgressEventHandler Implements IExecutableTask.PauseProgress

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <param name="_LogFolder">ログファイル出力先</param>
        ''' <param name="logFileName">ログファイルファイル名</param>
        ''' <param name="_DataFolder">デバイスファイル出力先</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal _LogFolder As String, _
                        ByVal logFileName As String, _
                        ByVal _DataFolder As String, _
                        ByVal _CryptoKey As String)
            ' The base constructor takes the log and data folders; m_LogFolder used below belongs
            ' to the base class.
            MyBase.New(_LogFolder, _DataFolder)

            'CryptoKeyセット
            Me.m_CryptoKey = _CryptoKey

            'ロガー再設定
            If Not (Me.myLogger Is Nothing) Then
                ' Any logger the base class opened is closed first, so its file is released before
                ' a logger for this task's own file name takes its place.
                Me.myLogger.Close()
                Me.myLogger = Nothing
            End If

            Me.m_LogFileName = logFileName
            ' From here on all base-class logging goes to logFileName inside the log folder;
            ' LoadDeviceInfo closes this logger in its Finally.
            Me.myLogger = New Logger.CFileLogger(m_LogFolder, m_LogFileName)

            'Load Optionをセット
            Me.m_AppOption = AppOption.CAppOption.CreateInstance(Utility.CConst.APPOPTION_FILE_NAME)

        End Sub

        ''' <summary>
        ''' 実行
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Execute() Implements IExecutableTask.Execute
            ' Everything runs inside one Try, so no exception leaves Execute; the caller learns
            ' the outcome only through TaskEnd and ExecuteResult.
            Try
                Dim boolResultBasicData As Boolean

                'Tasklist開始
                System.Windows.Forms.Application.DoEvents()

                '進捗表示
                RaiseEvent NextProgress(10)

                '機器からのデータの取得
                m_targetDevice = CLocalFileConctol.LoadLocalFile(Me.m_DataFolder, Me.m_DeviceManagementInfo, Me.m_CryptoKey)
                ' The management info's SysObjectId replaces whatever the file held; this step is
                ' skipped when no file could be loaded.
                If m_targetDevice IsNot Nothing Then m_targetDevice.SysObjectId = Me.m_DeviceManagementInfo.SysObjectId

                ' Devices managed by local file never connect: the result is the file's contents,
                ' and success means only that the file loaded.
                If (m_DeviceManagementInfo.IsLocalFileManagement) Then
                    If m_targetDevice Is Nothing Then boolResultBasicData = False : Me.m_ExecuteResult = False Else boolResultBasicData = True : Me.m_ExecuteResult = True

                    'コピーを代入
                    Me.m_ResultDevice = m_targetDevice.Copy

                Else
                    ' Without a local file the reads start from an empty device, so sections not
                    ' loaded from the device keep their defaults in the result.
                    If m_targetDevice Is Nothing Then
                        m_targetDevice = New DataObjectV521.CDevice
                    End If

                    ' Taking the copy before LoadDeviceInfo means the result keeps the file's data
                    ' for every section that is not re-read below.
                    m_ResultDevice = m_targetDevice.Copy

                    Me.m_LastError = ESDKLIBERROR.NO_ERROR 'ERRORID_SUCCESS

                    ' True when at least one of admin setting, authentication or address is
                    ' selected with the device as its source.
                    If (Me.isLoadFromDevice(Me.m_DeviceManagementInfo)) Then

                        m_ExecuteResult = Me.LoadDeviceInfo()

                        ' Only a successful read changes the result and the local file. On failure
                        ' the result stays the pre-read copy and nothing is written.
                        If m_ExecuteResult = True Then
                            '管理者設定、アドレスデータはデバイスの現在のコピー(機器からのデータの取得にて読み込んだもの)を出力用データにコピー
                            Me.m_ResultDevice.DeviceDataB02.DeviceAdminSetting = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy

                            ' Authentication and address are copied only when their source is the
                            ' device, so sections taken from the file keep their file values in
                            ' the result.
                            If Me.isLoadFromDevice(Me.m_DeviceManagementInfo, CEnumDefine.EFunction.AUTHENTICATION) Then
                                Me.m_ResultDevice.DeviceDataB02.Authentication = Me.m_targetDevice.DeviceDataB02.Authentication.Copy
                            End If

                            If Me.isLoadFromDevice(Me.m_DeviceManagementInfo, CEnumDefine.EFunction.ADDRESS) Then
                                '読み込み結果を代入
                                Me.m_ResultDevice.DeviceDataB02.Address = Me.m_targetDevice.DeviceDataB02.Address.Copy
                                Me.m_ResultDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.Copy
                            End If


                            Me.m_ResultDevice.DeviceData = Me.m_targetDevice.DeviceDataB02.Copy '読み込みDeviceGroup種別をコピー
                            '取得した機器情報をローカルファイルに保存
                            CLocalFileConctol.WriteToLocalFile(Me.m_ResultDevice, Me.m_DeviceManagementInfo, Me.m_DataFolder, Me.m_CryptoKey)
                        End If
                    Else
                        ' Nothing is read from the device, so the loaded or empty device is
                        ' accepted without connecting.
                        m_ExecuteResult = True
                    End If
                End If

                '認証が読み込み対象に含まれる場合
                If Me.m_DeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.AUTHENTICATION).DoLoad = True Then
                    ' This check runs for both the local file and the device source.
                    ' LoadDeviceInfo returns True for a server authentication mode, with only
                    ' CONFLICT_AUTHSERVER recorded, so it is this check that marks the task
                    ' failed. TrackAccount fails here too, although LoadDeviceInfo stops only
                    ' on TrackPasswordOnly.
                    If m_ResultDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = DataObjectV521.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount OrElse m_ResultDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = DataObjectV521.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly Then
                        ' This overrides a True from LoadDeviceInfo or from the file path. The
                        ' result device itself is kept; only the outcome flag changes.
                        m_ExecuteResult = False
                        ' FaultStatus lives on the shared management info object, so whoever holds
                        ' DeviceManagementInfo sees why the task failed; ErrorCode is not changed
                        ' here.
                        m_DeviceManagementInfo.FaultStatus = DeviceManagement.CDeviceManagementInfo.EFaultStatus.CHANGE_AUTHSET_ERRER
                    ElseIf m_ResultDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                        m_ExecuteResult = False
                        '201608_rev02_e_r06_r.pptx 対応
                        m_DeviceManagementInfo.FaultStatus = DeviceManagement.CDeviceManagementInfo.EFaultStatus.AUTHSERVER_AUTHWAY_ERROR
                    End If
                End If

            Catch ex As Exception
                ' Any exception, whether from the file load, LoadDeviceInfo or the file write,
                ' ends the run as a failure without being rethrown.
                Me.m_ExecuteResult = False
            Finally
                RaiseEvent TaskEnd()
            End Try
        End Sub

        ''' <summary>
        ''' 機器からのデータの取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function LoadDeviceInfo() As Boolean

            ' Both error fields are cleared first because the Finally below decides the task error
            ' code from LastError; a leftover value would otherwise be reported even for a clean
            ' run.
            Me.LastError = ESDKLIBERROR.NO_ERROR 'ERRORID_SUCCESS
            Me.LastSdkError = 0

            ' Guards direct callers; Execute already makes sure a device exists before calling.
            If Me.m_targetDevice Is Nothing Then
                Me.m_targetDevice = New DataObjectV521.CDevice
            End If

            RaiseEvent NextProgress(20)

            ' Every Return inside passes through the Finally, which logs out and closes the
            ' logger, so even an early failure at Connect still reaches Logout.
            Try
                ' A failed Connect gets one retry only when the OpenAPI error detail is a password
                ' mismatch; any other failure ends with CONNECT.
                If Me.Connect(Me.m_DeviceManagementInfo) = False Then
                    Me.GetLastOpenApiError()
                    If Me.LastOapError_ErrorDetails.Equals(COapError.PasswordMismatch) Then
                        Dim cs As New Gui.FCommunicationSetting
                        cs.DeviceManagementInfoData = Me.m_DeviceManagementInfo
                        ' Progress is paused and the parent disabled while the modal dialog is
                        ' open, and each exit path calls progressResume before leaving.
                        Me.progressSuspend()
                        '接続でパスワードが間違っていた場合パスワード入力ダイアログを表示する
                        If cs.ShowDialog(m_Parent) = Windows.Forms.DialogResult.Cancel Then
                            Me.progressResume()
                            cs.Dispose()
                            '入力キャンセル時タスク終了
                            Me.LastError = ESDKLIBERROR.USER_CANCEL 'ERRORID_SUCCESS
                            Return False
                        Else
                            Me.progressResume()
                            ' The dialog's edited management info replaces the task's own, so the
                            ' retry and all later steps use the newly entered password.
                            m_DeviceManagementInfo = cs.DeviceManagementInfoData
                            cs.Dispose()
                            ' Only one retry: a second Connect failure ends the read with CONNECT
                            ' and shows no further dialog.
                            If Me.Connect(Me.m_DeviceManagementInfo) = False Then
                                '接続エラー発生時タスク終了
                                LastError = ESDKLIBERROR.CONNECT ' ERRORID_CONNECT
                                Return False
                            End If
                        End If
                    Else
                        LastError = ESDKLIBERROR.CONNECT
                        Return False
                    End If
                End If

                ' SSLOn picks one of two dialogs, and since the ElseIf tests the exact negation,
                ' exactly one of them is shown on every device read.
                If m_DeviceManagementInfo.OpenApiInfo.SSLOn Then
                    '2011.09.14暗号化通信の警告解除条件まるめ
                    '1.D_Nameが暗号化された後に
                    '    暗号化通信の警告画面が毎回出てしまう
                    Dim ssl As New FSSLWarning
                    Me.progressSuspend()
                    ssl.DeviceName = Me.m_DeviceManagementInfo.RegisterName
                    ssl.DeviceIPAddress = Me.m_DeviceManagementInfo.HostAddress
                    ssl.ModelName = Me.m_DeviceManagementInfo.ModelName
                    ssl.GroupName = Me.m_DeviceManagementInfo.GroupName
                    ' The certificate issuer, subject and term are taken from
                    ' m_targetDevice.AdminDeviceInfo as it stands after Connect.
                    ssl.Issuer = Me.m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Issuer
                    ssl.Subject = Me.m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Subject
                    ssl.Term = Me.m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Validity.GetTerm
                    If (ssl.ShowDialog(Me.m_Parent) = Windows.Forms.DialogResult.Yes) Then
                        ' Only a Yes answer continues; any other result, including closing the
                        ' dialog, cancels the task with USER_CANCEL.
                        Me.m_DeviceManagementInfo.OpenApiInfo.ConfirmedSsl = True
                    Else
                        '入力キャンセル時タスク終了
                        Me.progressResume()
                        ssl.Dispose()
                        Me.LastError = ESDKLIBERROR.USER_CANCEL 'ERRORID_SUCCESS
                        Return False
                    End If
                    ssl.Dispose()
                    ssl = Nothing
                    Me.progressResume()

                ElseIf Not Me.m_DeviceManagementInfo.OpenApiInfo.SSLOn Then
                    'SSL未設定デバイス警告
                    Me.progressSuspend()
                    Dim ssl As New FSSLNone
                    ssl.RegisterName = Me.m_DeviceManagementInfo.RegisterName
                    ssl.IpAddress = Me.m_DeviceManagementInfo.HostAddress
                    ssl.GroupName = Me.m_DeviceManagementInfo.GroupName
                    ssl.ModelName = Me.m_DeviceManagementInfo.ModelName
                    ' Here only OK continues; any other dialog result cancels the task with
                    ' USER_CANCEL.
                    If (ssl.ShowDialog(Me.m_Parent) <> Windows.Forms.DialogResult.OK) Then
                        '入力キャンセル時タスク終了
                        Me.progressResume()
                        ssl.Dispose()
                        Me.LastError = ESDKLIBERROR.USER_CANCEL 'ERRORID_SUCCESS
                        Return False
                    End If
                    ssl.Dispose()
                    Me.progressResume()
                End If

                'ログイン処理
                For i As Integer = 0 To 1
                    ' At most two attempts: a first failure asks for the admin password again, and
                    ' a second failure ends with LOGIN. Example: a wrong password corrected in the
                    ' dialog gives Login calls at i = 0 and i = 1, with success on the second.
                    If Login() = True Then
                        Exit For
                    Else
                        '2回目の失敗でエラー
                        If i = 1 Then
                            LastError = ESDKLIBERROR.LOGIN 'ERRORID_LOGIN
                            Return False
                        End If

                        'ログインパスワード再入力の確認ダイアログを表示
                        Dim input As New AdminPasswordInputView
                        input.DeviceManagementInfo = Me.m_DeviceManagementInfo
                        Me.progressSuspend()
                        If (input.ShowDialog(Me.m_Parent) = Windows.Forms.DialogResult.Cancel) Then
                            '入力キャンセル時タスク終了
                            Me.progressResume()
                            input.Dispose()
                            Me.LastError = ESDKLIBERROR.USER_CANCEL 'ERRORID_SUCCESS
                            Return False
                        End If
                        ' The dialog's management info replaces the task's own before the second
                        ' Login.
                        m_DeviceManagementInfo = input.DeviceManagementInfo
                        input.Dispose()
                        Me.progressResume()
                    End If
                Next

                ' A nonzero AFTER_LOGIN_WAIT pauses that many milliseconds; the same pause
                ' surrounds Logout in the Finally.
                If AFTER_LOGIN_WAIT Then Threading.Thread.Sleep(AFTER_LOGIN_WAIT)

                '管理者関連情報

                'サポート外メッセージ取得
                Call GetSupportMessage()

                'WSDLバージョン
                Call GetWsdlInf()

                RaiseEvent NextProgress(30)

                '共有フォルダー・メールボックス設定
                'この項目は管理者設定の一部だが、スキャナー機能の設定としてコピー対象となるため、機能選択には入れない
                If GetDevicePermanentSetting_Scan() = False Then
                    '取得失敗でタスク終了
                    LastError = ESDKLIBERROR.GETSCANSETTING 'ERRORID_GETDEVICEINF
                    ' GETSCANSETTING has no case of its own in the Finally mapping, so this
                    ' failure is reported as OTHER_ERROR.
                    Return False
                End If

                'ここから下の項目はすべて管理者設定の項目
                If GetAdminDataCommon() = False Then
                    ' No LastError is set here, so the reported error code depends on what
                    ' GetAdminDataCommon recorded; if LastError is still NO_ERROR, the Finally
                    ' leaves m_ErrorCode unchanged.
                    Return False
                End If

                RaiseEvent NextProgress(50)

                ' Authentication is read only when it is selected and its source is the device.
                ' Authentication taken from the file is checked later by Execute instead.
                With Me.m_DeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.AUTHENTICATION)
                    If .DoLoad AndAlso .LoadOption = CEnumDefine.ELoadOption.Device Then
                        '認証
                        If GetAuthData() = False Then
                            Return False
                        End If

                        '201608_rev02_e_r06_r.pptx 対応
                        If (m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = DataObjectV521.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly) Then
                            ' TrackPasswordOnly stops the read here, so address and box data are
                            ' not read and the Finally reports AUTHDATA_ERROR.
                            LastError = ESDKLIBERROR.CONFLICT_AUTHDATA
                            Return False
                        ElseIf (m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer) Then
                            ' Unlike TrackPasswordOnly this does not return, so address and box data
                            ' are still read, LoadDeviceInfo returns True, and the Finally block
                            ' maps the error to AUTHSERVER_ERROR.
                            LastError = ESDKLIBERROR.CONFLICT_AUTHSERVER
                        End If
                    End If
                End With


                RaiseEvent NextProgress(80)

                'アドレスデータ
                With Me.m_DeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.ADDRESS)
                    ' AndAlso short-circuits, so GetAddressData runs only when addresses are
                    ' selected with the device as their source.
                    If .DoLoad AndAlso .LoadOption = CEnumDefine.ELoadOption.Device AndAlso GetAddressData() = False Then
                        Return False
                    End If
                End With

                RaiseEvent NextProgress(90)

                '機能選択に「ボックス」または「アドレス」が含まれている場合ボックス情報・個人ボックス情報を取得する
                If m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.ADDRESS) = True OrElse
                    m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.AUTHENTICATION) = True Then
                    ' Box data is read when address or authentication is a selected function,
                    ' whatever its source. The box count is the user MaxNumberOfBox value held in
                    ' m_targetDevice at this point.
                    If GetBoxData(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) = False Then
                        Return False
                    End If
                End If

                Return True

            Catch ex As Exception
                ' After an exception the function returns False by default. OTHER_ERROR stands
                ' unless LastError was already set, in which case the Finally overwrites it with
                ' the mapped code.
                Me.m_ErrorCode = IExecutableTask.EErrorCode.OTHER_ERROR
            Finally
                ' Runs after every Return and after the Catch, so error mapping, logout and logger
                ' closing happen once per call; any exception while cleaning up is swallowed by
                ' this inner Try, so the return value stands.
                Try
                    'Tasklist終了
                    RaiseEvent NextProgress(100)

                    'ログアウト
                    If Me.LastError <> ESDKLIBERROR.NO_ERROR Then
                        ' Example: after Login failed twice, LastError is LOGIN and ErrorCode
                        ' becomes LOGIN_ERROR. After CONFLICT_AUTHSERVER the function still
                        ' returned True, but ErrorCode becomes AUTHSERVER_ERROR.
                        Me.GetLastOpenApiError()
                        Select Case Me.LastError
                            Case ESDKLIBERROR.CONFLICT_AUTHDATA
                                Me.m_ErrorCode = IExecutableTask.EErrorCode.AUTHDATA_ERROR
                            Case ESDKLIBERROR.CONFLICT_AUTHSERVER
                                Me.m_ErrorCode = IExecutableTask.EErrorCode.AUTHSERVER_ERROR
                            Case ESDKLIBERROR.USER_CANCEL
                                Me.m_ErrorCode = IExecutableTask.EErrorCode.USER_CANCEL
                            Case ESDKLIBERROR.CONNECT
                                Me.m_ErrorCode = IExecutableTask.EErrorCode.CONECT_ERROR
                            Case ESDKLIBERROR.LOGIN
                                Me.m_ErrorCode = IExecutableTask.EErrorCode.LOGIN_ERROR
                            Case Else
                                Me.m_ErrorCode = IExecutableTask.EErrorCode.OTHER_ERROR
                        End Select
                    End If
                    If AFTER_LOGIN_WAIT Then Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    ' Logout is attempted even when Connect or Login never succeeded.
                    Me.Logout()
                    If AFTER_LOGIN_WAIT Then Threading.Thread.Sleep(AFTER_LOGIN_WAIT)

                    '2011.09.22 update start
                    Try
                        'Logger.FileLoggerを close
                        If Not (Me.myLogger Is Nothing) Then
                            ' Closing the logger here ends the file logging set up in the
                            ' constructor once the device read is over.
                            Me.myLogger.Close()
                        End If
                    Catch ex As Exception
                        'なにもしない
                    End Try
                    '2011.09.22 update end
                Catch ex As Exception
                End Try
            End Try
        End Function

        ''' <summary>
        ''' Presetが有効となっているデバイスのコピー結果
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Device() As DataObject.CDevice Implements IExecutableTask.Device
            Get
                ' Each Get builds a fresh V2.0-form device from m_ResultDevice. Device-level
                ' fields are converted first, then the data part is converted separately with the
                ' application option and replaces the data part the first conversion produced.
                Dim copy As DataObject.CDevice

                '2012.04.04"update  start
                '機器情報のV2.Xへの変換
                copy = DataConvertV521.UnityToUnity.V521toV20.CConvertDevice.DeviceToV20(Me.m_ResultDevice)
                'コピー機器情報データのV2.Xへの変換
                copy.DeviceDataB02 = DataConvertV521.UnityToUnity.V521toV20.CConvertDevice.DataDataToV20(Me.m_ResultDevice.DeviceDataB02, Me.m_AppOption)
                '2012.04.04"update  end
                Return copy
            End Get
            Set(ByVal Value As DataObject.CDevice)
                Return
            End Set
        End Property

        ''' <summary>
        ''' デバイス情報の読み込みが成功したか？
        ''' </summary>
        ''' <remarks></remarks>
        ReadOnly Property ExecuteResult() As Boolean Implements IExecutableTask.ExecuteResult
            Get
                Return Me.m_ExecuteResult
            End Get
        End Property

        ''' <summary>
        ''' 親フォーム
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Parent() As System.Windows.Forms.Form Implements IExecutableTask.Parent
            Get
                Return Me.m_Parent
            End Get
            Set(ByVal Value As System.Windows.Forms.Form)
                Me.m_Parent = Value
            End Set
        End Property

        ''' <summary>
        ''' デバイス管理情報
        ''' </summary>
        ''' <remarks></remarks>
        Public Property DeviceManagementInfo() As DeviceManagement.CDeviceManagementInfo Implements IExecutableTask.DeviceManagementInfo
            Get
                Return Me.m_DeviceManagementInfo
            End Get
            Set(ByVal Value As DeviceManagement.CDeviceManagementInfo)
                ' Must be set before Execute. LoadDeviceInfo may replace this object with the one
                ' edited in a dialog, so reading it back afterwards can give a different instance.
                Me.m_DeviceManagementInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' 機器から読み込む機能が含まれているか？
        ''' </summary>
        ''' <remarks></remarks>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As DeviceManagement.CDeviceManagementInfo) As Boolean
            ' Checks admin setting, authentication and address in turn and stops at the first one
            ' whose source is the device; returns False when none is.
            If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.ADMIN_SETTING) Then
                Return True
            End If
            If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.AUTHENTICATION) Then
                Return True
            End If
            If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.ADDRESS) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' 指定機能を機器から読み込むか？
        ''' </summary>
        ''' <remarks></remarks>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As DeviceManagement.CDeviceManagementInfo, ByVal _Function As CEnumDefine.EFunction) As Boolean
            ' A function counts only when it is selected (DoLoad) and its LoadOption is Device; a
            ' selected function sourced from the file gives False.
            Dim loadConfig As DeviceManagement.CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
            If loadConfig.DoLoad AndAlso loadConfig.LoadOption = CEnumDefine.ELoadOption.Device Then
                Return True
            End If
            Return False
        End Function

        Private Sub progressSuspend()
            ' Listeners are told to pause before the parent is disabled; progressResume reverses
            ' the order, re-enabling the form before resuming.
            RaiseEvent PauseProgress(False)
            Me.m_Parent.Enabled = False
        End Sub

        Private Sub progressResume()
            Me.m_Parent.Enabled = True
            RaiseEvent PauseProgress(True)
        End Sub

        ''' <summary>
        ''' ログファイル名
        ''' </summary>
        ''' <remarks></remarks>
        Public Property LogFileName() As String Implements IExecutableTask.LogFileName
            Get
                Return Me.m_LogFileName
            End Get
            Set(ByVal Value As String)
                Me.m_LogFileName = Value
            End Set
        End Property

        ''' <summary>
        ''' エラーコード
        ''' </summary>
        ''' <remarks></remarks>
        Public Property ErrorCode() As IExecutableTask.EErrorCode Implements IExecutableTask.ErrorCode
            Get
                Return Me.m_ErrorCode
            End Get
            Set(ByVal Value As IExecutableTask.EErrorCode)
                Me.m_ErrorCode = Value
            End Set
        End Property

        ''' <summary>
        ''' デバイス情報
        ''' </summary>
        ''' <remarks></remarks>
        Public Property DeviceDataList() As DataObject.IDevice() Implements IExecutableTask.DeviceDataList
            Get
                ' Built once and cached: later reads return the same array even if m_ResultDevice
                ' changes. Assigning Nothing through the setter makes the next read rebuild it.
                If m_DeviceDataList Is Nothing Then
                    ' Upper bound 14 gives fifteen slots: slot 0 holds a V521 copy and slots 1 to
                    ' 14 hold the converted older forms.
                    ReDim m_DeviceDataList(14)
                    m_DeviceDataList(0) = Me.m_ResultDevice.Copy()
                    Dim result_device_v422 As New DataObjectV422.CDevice
                    ' Each older form takes three steps: device fields, then the data part with
                    ' the application option, then the abbreviation collection converted
                    ' separately and placed into the converted data part.
                    result_device_v422 = DataConvertV521.UnityToUnity.V521toV422.CConvertDevice.DeviceToV422(Me.m_ResultDevice).Copy()
                    result_device_v422.DeviceDataB02 = DataConvertV521.UnityToUnity.V521toV422.CConvertDevice.DataDataToV422(Me.m_ResultDevice.DeviceDataB02, Me.m_AppOption).Copy()
                    result_device_v422.DeviceDataB02.Address.AbbrCollection = DataConvertV521.UnityToUnity.V521toV422.Address.CAbbr.Convert(Me.m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(1) = result_device_v422
                    Dim result_device_v421 As New DataObjectV421.CDevice
                    result_device_v421 = DataConvertV521.UnityToUnity.V521toV421.CConvertDevice.DeviceToV421(Me.m_ResultDevice).Copy()
                    result_device_v421.DeviceDataB02 = DataConvertV521.UnityToUnity.V521toV421.CConvertDevice.DataDataToV421(Me.m_ResultDevice.DeviceDataB02, Me.m_AppOption).Copy()
                    result_device_v421.DeviceDataB02.Address.AbbrCollection = DataConvertV521.UnityToUnity.V521toV421.Address.CAbbr.Convert(Me.m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(2) = result_device_v421

                    Dim result_device_v42 As New DataObjectV42.CDevice
                    result_device_v42 = DataConvertV521.UnityToUnity.V521toV42.CConvertDevice.DeviceToV42(Me.m_ResultDevice).Copy()
                    result_device_v42.DeviceDataB02 = DataConvertV521.UnityToUnity.V521toV42.CConvertDevice.DataDataToV42(Me.m_ResultDevice.DeviceDataB02, Me.m_AppOption).Copy()
                    result_device_v42.DeviceDataB02.Address.AbbrCollection = DataConvertV521.UnityToUnity.V521toV42.Address.CAbbr.Convert(Me.m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(3) = result_device_v42

                    Dim result_device_v41 As New DataObjectV41.CDevice
                    result_device_v41 = DataConvertV521.UnityToUnity.V521toV41.CConvertDevice.DeviceToV41(Me.m_ResultDevice).Copy()
                    result_device_v41.DeviceDataB02 = DataConvertV521.UnityToUnity.V521toV41.CConvertDevice.DataDataToV41(Me.m_ResultDevice.DeviceDataB02, Me.m_AppOption).Copy()
                    result_device_v41.DeviceDataB02.Address.AbbrCollection = DataConvertV521.UnityToUnity.V521toV41.Address.CAbbr.Convert(Me.m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(4) = result_device_v41

                    Dim result_device_v345 As New DataObjectV345.CDevice
                    result_device_v345 = DataConvertV521.UnityToUnity.V521toV345.CConvertDevice.DeviceToV345(Me.m_ResultDevice).Copy()
                    result_device_v345.DeviceDataB02 = DataConvertV521.UnityToUnity.V521toV345.CConvertDevice.DataDataToV345(Me.m_ResultDevice.DeviceDataB02, Me.m_AppOption).Copy()
                    result_device_v345.DeviceDataB02.Address.AbbrCollection = DataConvertV521.UnityToUnity.V521toV345.Address.CAbbr.Convert(Me.m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(5) = result_device_v345

                    Dim result_device_v401 As New DataObjectV401.CDevice
                    result_device_v401 = DataConvertV521.UnityToUnity.V521toV401.CConvertDevice.DeviceToV401(Me.m_ResultDevice).Copy()
                    result_device_v401.DeviceDataB02 = DataConvertV521.UnityToUnity.V521toV401.CConvertDevice.DataDataToV401(Me.m_ResultDevice.DeviceDataB02, Me.m_AppOption).Copy()
                    result_device_v401.DeviceDataB02.Address.AbbrCollection = DataConvertV521.UnityToUnity.V521toV401.Address.CAbbr.Convert(Me.m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(6) = result_device_v401

                    Dim result_device_v34 As New DataObjectV34.CDevice
                    result_device_v34 = DataConvertV521.UnityToUnity.V521toV34.CConvertDevice.DeviceToV34(Me.m_ResultDevice).Copy()
                    result_device_v34.DeviceDataB02 = DataConvertV521.UnityToUnity.V521toV34.CConvertDevice.DataDataToV34(Me.m_ResultDevice.DeviceDataB02, Me.m_AppOption).Copy()
                    result_device_v34.DeviceDataB02.Address.AbbrCollection = DataConvertV521.UnityToUnity.V521toV34.Address.CAbbr.Convert(Me.m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(7) = result_device_v34

                    Dim result_device_v322 As New DataObjectV322.CDevice
                    result_device_v322 = DataConvertV521.UnityToUnity.V521toV322.CConvertDevice.DeviceToV322(Me.m_ResultDevice).Copy()
                    result_device_v322.DeviceDataB02 = DataConvertV521.UnityToUnity.V521toV322.CConvertDevice.DataDataToV322(Me.m_ResultDevice.DeviceDataB02, Me.m_AppOption).Copy()
                    result_device_v322.DeviceDataB02.Address.AbbrCollection = DataConvertV521.UnityToUnity.V521toV322.Address.CAbbr.Convert(Me.m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(8) = result_device_v322

                    Dim result_device_v40 As New DataObjectV40.CDevice
                    result_device_v40 = DataConvertV521.UnityToUnity.V521toV40.CConvertDevice.DeviceToV40(Me.m_ResultDevice).Copy()
                    result_device_v40.DeviceDataB02 = DataConvertV521.UnityToUnity.V521toV40.CConvertDevice.DataDataToV40(Me.m_ResultDevice.DeviceDataB02, Me.m_AppOption).Copy()
                    result_device_v40.DeviceDataB02.Address.AbbrCollection = DataConvertV521.UnityToUnity.V521toV40.Address.CAbbr.Convert(Me.m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(9) = result_device_v40

                    Dim result_device_v32 As New DataObjectV32.CDevice
                    result_device_v32 = DataConvertV521.UnityToUnity.V521toV32.CConvertDevice.DeviceToV32(Me.m_ResultDevice).Copy()
                    result_device_v32.DeviceDataB02 = DataConvertV521.UnityToUnity.V521toV32.CConvertDevice.DataDataToV32(Me.m_ResultDevice.DeviceDataB02, Me.m_AppOption).Copy()
                    result_device_v32.DeviceDataB02.Address.AbbrCollection = DataConvertV521.UnityToUnity.V521toV32.Address.CAbbr.Convert(Me.m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(10) = result_device_v32

                    Dim result_device_v31 As New DataObjectV31.CDevice
                    result_device_v31 = DataConvertV521.UnityToUnity.V521toV31.CConvertDevice.DeviceToV31(Me.m_ResultDevice).Copy()
                    result_device_v31.DeviceDataB02 = DataConvertV521.UnityToUnity.V521toV31.CConvertDevice.DataDataToV31(Me.m_ResultDevice.DeviceDataB02, Me.m_AppOption).Copy()
                    result_device_v31.DeviceDataB02.Address.AbbrCollection = DataConvertV521.UnityToUnity.V521toV31.Address.CAbbr.Convert(Me.m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(11) = result_device_v31

                    Dim result_device_v30 As New DataObjectV30.CDevice
                    ' V30 is derived from the V31 result rather than from m_ResultDevice, V23 from
                    ' V30, and V20 from V23, so whatever an earlier conversion produced carries
                    ' down this chain.
                    result_device_v30 = DataConvertV521.UnityToUnity.V31toV30.CConvertDevice.DeviceToV30(result_device_v31).Copy()
                    result_device_v30.DeviceDataB02 = DataConvertV521.UnityToUnity.V31toV30.CConvertDevice.DataDataToV30(result_device_v31.DeviceDataB02).Copy()
                    result_device_v30.DeviceDataB02.Address.AbbrCollection = DataConvertV521.UnityToUnity.V31toV30.Address.CAbbr.Convert(result_device_v31.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(12) = result_device_v30

                    Dim result_device_v23 As New DataObjectV23.CDevice
                    ' From V23 on there is no separate abbreviation conversion; the address data
                    ' is whatever the data-part conversion produced.
                    result_device_v23 = DataConvertV521.UnityToUnity.V30toV23.CConvertDevice.DeviceToV23(result_device_v30).Copy()
                    result_device_v23.DeviceDataB02 = DataConvertV521.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(result_device_v30.DeviceDataB02).Copy()
                    m_DeviceDataList(13) = result_device_v23

                    Dim result_device_v20 As New DataObject.CDevice
                    result_device_v20 = DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DeviceToV20(result_device_v23).Copy()
                    result_device_v20.DeviceDataB02 = DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(result_device_v23.DeviceDataB02).Copy()
                    m_DeviceDataList(14) = result_device_v20
                End If
                Return Me.m_DeviceDataList
            End Get
            Set(ByVal Value As DataObject.IDevice())
                Me.m_DeviceDataList = Value
            End Set
        End Property

        Public Function GetDevice(ByVal key As String) As DataObject.IDevice Implements IExecutableTask.GetDevice

            ' Reads the cached array field directly, not the DeviceDataList property, so the array
            ' must already have been built or assigned. Returns the first device whose Key equals
            ' key, or Nothing when none matches.
            For Each cd As DataObject.IDevice In m_DeviceDataList
                If cd.Key().Equals(key) Then
                    Return cd
                End If
            Next

            Return Nothing
        End Function

    End Class
End Namespace
