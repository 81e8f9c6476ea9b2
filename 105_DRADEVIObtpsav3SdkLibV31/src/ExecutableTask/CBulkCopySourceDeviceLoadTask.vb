' Runs one device's source-load step of a bulk copy. Execute first reads the device's saved local
' file. Unless that file alone is wanted, LoadDeviceInfo then connects to the device, logs in and
' fetches scan, admin, authentication, address and box data as the load configuration asks, and
' Execute merges the fetched parts into the result and writes it back to the local file.
' Connection, SSL and login questions go through modal dialogs owned by Parent, with the parent
' disabled and PauseProgress raised around each one. Progress goes out through NextProgress from
' 10 to 100, and TaskEnd marks the end of Execute, after which ExecuteResult, ErrorCode, Device,
' DeviceDataList and GetDevice hand out the outcome. DeviceManagementInfo must be set before
' Execute, and Parent before any dialog can appear.
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity
Imports DRADEVIO.bt.psa.v3.DataObjectV31
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v3.SdkLibV31.ComSequence
Imports DRADEVIO.bt.psa.v3.SdkLibV31.Gui
Imports DRADEVIO.bt.psa.v3.SdkLibV31.Logger

Namespace ExecutableTask
    ''' <summary>一括処理時の複写元問い合わせクラス</summary>
    Public Class CBulkCopySourceDeviceLoadTask
        Inherits CSdkSequence
        Implements IExecutableTask

        ''' <summary>Progress通知デリゲート</summary>
        Public Delegate Sub OnProgressEventHandler(ByVal percentage As Integer)
        Public Event OnProgress As OnProgressEventHandler

        ''' <summary>ローカルからロード後の機器情報</summary>
        Private m_ResultDevice As CDevice

        ''' <summary>ローカルファイル暗号化のための鍵</summary>
        Private m_CryptoKey As String
        ''' <summary>
        ''' Final outcome read through ExecuteResult; the authentication checks at the end of
        ''' Execute can turn an earlier True back to False.
        ''' </summary>
        Private m_ExecuteResult As Boolean
        ''' <summary>
        ''' Owner of every modal dialog in LoadDeviceInfo; progressSuspend and progressResume also
        ''' toggle its Enabled flag, so it has to be set before any dialog path is reached.
        ''' </summary>
        Private m_Parent As Form

        Private m_LogFileName As String
        ''' <summary>
        ''' Set by the error mapping in LoadDeviceInfo's Finally, or to System by either Catch.
        ''' </summary>
        Private m_ErrorCode As IExecutableTask.EErrorCode

        ''' <summary>
        ''' Cache behind DeviceDataList, built on its first read from m_ResultDevice and kept until
        ''' replaced through the setter.
        ''' </summary>
        Private m_DeviceDataList As v2.DataObject.IDevice()

#Region "Constructor"
        Public Sub New(ByVal _LogFolder As String,
                           ByVal logFileName As String,
                           ByVal _DataFolder As String, _
                           ByVal _CryptoKey As String)
            ' The base sequence gets both folders; the key is kept for every local file load and
            ' write in Execute.
            MyBase.New(_LogFolder, _DataFolder)
            Me.m_CryptoKey = _CryptoKey

            'ロガー起動
            If myLogger IsNot Nothing Then
                ' Any logger already held is closed and dropped first, so only the logger for this
                ' task's file stays open.
                myLogger.Close()
                myLogger = Nothing
            End If
            Me.m_LogFileName = logFileName
            myLogger = New CFileLogger(m_LogFolder, Me.m_LogFileName)

        End Sub

#End Region

        ''' <summary>
        ''' Execute does not pass exceptions on: they end in the Catch with a System error code and
        ''' a False result, and the Finally raises TaskEnd on every path.
        ''' </summary>
        Public Sub Execute() Implements IExecutableTask.Execute
            Try
                Application.DoEvents()
                RaiseEvent NextProgress(10)

                ' ローカルからデータ取得
                m_targetDevice = CLocalFileConctol.LoadLocalFile(Me.m_DataFolder, Me.m_DeviceManagementInfo, Me.m_CryptoKey)
                ' ローカルファイルには機種までしか入っていないので機種情報だけは挿入しておく
                If m_targetDevice IsNot Nothing Then m_targetDevice.SysObjectId = Me.m_DeviceManagementInfo.SysObjectId
                ' With local-file management the result depends only on whether the local file
                ' loaded; the device is not contacted in this branch.
                If m_DeviceManagementInfo.IsLocalFileManagement Then
                    'ローカルからのロード指示の場合
                    If m_targetDevice Is Nothing Then
                        m_ExecuteResult = False
                    Else
                        m_ExecuteResult = True
                    End If
                    ' When nothing loaded, the result stays Nothing, which also skips the
                    ' authentication check further down.
                    If m_targetDevice IsNot Nothing Then Me.m_ResultDevice = m_targetDevice.Copy
                Else
                    'ローカルからのロード指示でない場合
                    If m_targetDevice Is Nothing Then m_targetDevice = New CDevice
                    ' With no local file a blank CDevice is used, so the result always starts from
                    ' saved data or a blank device, and only the parts fetched from the device are
                    ' replaced below.
                    m_ResultDevice = m_targetDevice.Copy

                    m_LastError = CSdkSequence.ESDKLIBERROR.NO_ERROR  '*-一括コピー-*
                    ' The device is contacted only when device configuration, authentication or
                    ' address is set to load ByDevice; otherwise the saved data counts as a
                    ' success.
                    If isLoadFromDevice(m_DeviceManagementInfo) Then
                        m_ExecuteResult = LoadDeviceInfo()
                        ' Admin settings are always taken from the freshly loaded device;
                        ' authentication, and address together with the permanent scan settings,
                        ' are taken only when those functions were loaded from the device, so
                        ' locally saved values survive for the rest.
                        If m_ExecuteResult Then
                            '**NR012☆★☆
                            m_ResultDevice.DeviceDataB02.DeviceAdminSetting = _
                                m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy

                            If isLoadFromDevice(m_DeviceManagementInfo, EFunction.Authentication) Then
                                m_ResultDevice.DeviceDataB02.Authentication = _
                                    m_targetDevice.DeviceDataB02.Authentication.Copy()
                            End If
                            If isLoadFromDevice(m_DeviceManagementInfo, EFunction.Address) Then
                                m_ResultDevice.DeviceDataB02.Address = _
                                    m_targetDevice.DeviceDataB02.Address.Copy()
                                m_ResultDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan = _
                                    m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.Copy()
                            End If
                            'V4.0━再作成した過去データの反映方法
                            'DeviceDataで他にコピーしていないものは過去データを反映する？
                            m_ResultDevice.DeviceData = m_targetDevice.DeviceDataB02.Copy
                            ' The merged result overwrites the local file, so a later run with
                            ' local-file management reads this data.
                            CLocalFileConctol.WriteToLocalFile(m_ResultDevice, m_DeviceManagementInfo, m_DataFolder, m_CryptoKey)
                        End If
                    Else
                        '複写先から取得しないかつ複写先で発生する正常終了
                        m_ExecuteResult = True
                    End If
                End If

                ' Applies to both branches whenever authentication is set to load, whatever its
                ' source: a simple mode of UserAuth or None fails with NotSupportUserAuth,
                ' server-type authentication fails with ConflictsProfAuthSetting, and any other
                ' mode leaves the result as it was.
                If m_ResultDevice IsNot Nothing AndAlso m_DeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.Authentication).DoLoad Then
                    'Simple認証が使えない場合でも一括登録後に有効にする：Administarotor/ViewerのPWのみUserAuth.datに残って使われない認証データとすべきか
                    If m_ResultDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.UserAuth OrElse _
                        m_ResultDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.None Then
                        'Adminで認証を行っている場合
                        'Userで認証を行っている場合
                        m_ExecuteResult = False
                        m_DeviceManagementInfo.FaultStatus = CDeviceManagementInfo.EFaultStatus.NotSupportUserAuth
                    ElseIf m_ResultDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer() Then
                        'Conflicts with the authentication setting.のエラーでグリッドで設定を直してもらう
                        m_ExecuteResult = False
                        m_DeviceManagementInfo.FaultStatus = CDeviceManagementInfo.EFaultStatus.ConflictsProfAuthSetting
                    End If
                End If

            Catch ex As Exception
                ' An exception anywhere, including in the local file calls, is reported as a
                ' System error.
                m_ExecuteResult = False
                m_ErrorCode = IExecutableTask.EErrorCode.System
            Finally
                ' Raised on every path, so listeners can read ExecuteResult and ErrorCode as soon
                ' as it fires.
                RaiseEvent TaskEnd()

            End Try
        End Sub

        ''' <summary>
        ''' Connects, settles SSL and login through dialogs, then fetches what the load
        ''' configuration asks for into m_targetDevice, returning True only when every required
        ''' fetch succeeded. Each early Return False leaves its reason in LastError; the Finally
        ''' maps that to ErrorCode and always logs out, disconnects and closes the logger, on
        ''' success as well.
        ''' </summary>
        Public Function LoadDeviceInfo() As Boolean

            ' Reset at the start so the error mapping in Finally reflects only this call.
            LastError = CSdkSequence.ESDKLIBERROR.NO_ERROR
            LastSdkError = 1

            ' Fetched parts are written into this object, so a blank one is created when none
            ' exists yet.
            If m_targetDevice Is Nothing Then m_targetDevice = New CDevice

            RaiseEvent NextProgress(20)
            Try
                'プロファイルの登録された機器に接続する
                If Not Connect(m_DeviceManagementInfo) Then
                    'プロファイル登録された情報での接続に失敗した場合
                    GetLastOpenApiError()
                    '新しい接続情報の問い合わせ画面表示
                    'FCommunicationSetting画面表示処理
                    If LastOapError_ErrorDetails.Equals(COapError.PasswordMismatch) Then
                        Dim l_FCommunicationSetting As New FCommunicationSetting
                        l_FCommunicationSetting.DeviceManagementInfoData = Me.m_DeviceManagementInfo

                        ' Each dialog sits between progressSuspend and progressResume, and every
                        ' branch, including the cancel returns, calls progressResume so the parent
                        ' form is enabled again.
                        progressSuspend()
                        If l_FCommunicationSetting.ShowDialog(CType(Me.m_Parent, Form)) = Windows.Forms.DialogResult.Cancel Then
                            progressResume()
                            l_FCommunicationSetting.Dispose()
                            LastError = CSdkSequence.ESDKLIBERROR.USER_CANCEL
                            Return False
                        Else
                            progressResume()
                            ' The edited connection info replaces the stored one, so the SSL
                            ' checks, login and the caller's DeviceManagementInfo all use it; it
                            ' gets a single reconnect attempt.
                            Me.m_DeviceManagementInfo = l_FCommunicationSetting.DeviceManagementInfoData
                            l_FCommunicationSetting.Dispose()
                            If Not Connect(Me.m_DeviceManagementInfo) Then
                                '画面操作で変更された情報でも繋がらない場合
                                'TimeOutで再接続先を問い合わせるダイアログが残ると変な動きになる
                                'メッセージだけで終わったほうがよい：暫定F版対応以候に要検討
                                LastError = CSdkSequence.ESDKLIBERROR.CONNECT
                                Return False
                            End If
                        End If
                    Else
                        LastError = CSdkSequence.ESDKLIBERROR.CONNECT
                        Return False
                    End If

                End If

                'SSL接続なのに機器から取得したこのアプリの許可が出ていない場合
                If Me.m_DeviceManagementInfo.OpenApiInfo.SSLOn Then
                    ' The device certificate is fetched so its issuer, subject and validity term
                    ' can be shown; only a Yes answer continues, and it marks SSL as confirmed for
                    ' this device.
                    Dim ret As Boolean = GetDevSSLCertificate()
                    Dim l_FSSLWarning As New FSSLWarning
                    Dim l_RC As Windows.Forms.DialogResult
                    progressSuspend()
                    l_FSSLWarning.DeviceName = Me.m_DeviceManagementInfo.RegisterName
                    l_FSSLWarning.DeviceIPAddress = Me.m_DeviceManagementInfo.HostAddress
                    l_FSSLWarning.ModelName = Me.m_DeviceManagementInfo.ModelName
                    l_FSSLWarning.GroupName = Me.m_DeviceManagementInfo.GroupName
                    l_FSSLWarning.Issuer = Me.m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Issuer
                    l_FSSLWarning.Subject = Me.m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Subject
                    l_FSSLWarning.Term = Me.m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Validity.GetTerm
                    l_RC = l_FSSLWarning.ShowDialog(CType(Me.m_Parent, Form))
                    If l_RC = Windows.Forms.DialogResult.Yes Then
                        Me.m_DeviceManagementInfo.OpenApiInfo.ConfirmedSsl = True
                    Else
                        progressResume()
                        l_FSSLWarning.Dispose()
                        LastError = CSdkSequence.ESDKLIBERROR.USER_CANCEL
                        Return False
                    End If
                    l_FSSLWarning.Dispose()
                    l_FSSLWarning = Nothing
                    progressResume()

                ElseIf Not Me.m_DeviceManagementInfo.OpenApiInfo.SSLOn Then
                    '当該機器の登録にSSL接続が無いのに接続したとき：当該機器がSSL接続を要求している場合
                    progressSuspend()
                    ' With no SSL in the registration this dialog is shown instead, so one of the
                    ' two dialogs appears on each connection; any answer other than OK cancels.
                    Dim l_FSSLNone As New FSSLNone
                    l_FSSLNone.RegisterName = Me.m_DeviceManagementInfo.RegisterName
                    l_FSSLNone.IpAddress = Me.m_DeviceManagementInfo.HostAddress
                    l_FSSLNone.GroupName = Me.m_DeviceManagementInfo.GroupName
                    l_FSSLNone.ModelName = Me.m_DeviceManagementInfo.ModelName
                    If l_FSSLNone.ShowDialog(CType(Me.m_Parent, Form)) <> Windows.Forms.DialogResult.OK Then
                        progressResume()
                        l_FSSLNone.Dispose()
                        LastError = CSdkSequence.ESDKLIBERROR.USER_CANCEL
                        Return False
                    End If
                    l_FSSLNone.Dispose()
                    progressResume()
                End If

                'ログインの実行
                Dim idCounter As Integer = 0
                ' Login gets at most two tries: a first failure shows the admin password dialog
                ' and raises idCounter to 1, the loop repeats, and a second failure with idCounter
                ' at 1 returns LOGIN. A cancel in the dialog returns USER_CANCEL instead.
                Do
                    If Login(Me.m_DeviceManagementInfo) Then
                        'ログイン　OK
                        Exit Do
                    Else
                        'ログイン失敗
                        If idCounter = 1 Then
                            LastError = CSdkSequence.ESDKLIBERROR.LOGIN
                            Return False
                        End If

                        Dim l_AdminPasswordInputView As New AdminPasswordInputView
                        l_AdminPasswordInputView.DeviceManagementInfo = Me.m_DeviceManagementInfo

                        progressSuspend()
                        If l_AdminPasswordInputView.ShowDialog(CType(Me.m_Parent, Form)) = Windows.Forms.DialogResult.Cancel Then
                            '一括処理時再入力時はユーザーが変わる可能性は無いので7/2400BIZHUBでも再入力しない＞５７５：課題報告書分析No.1
                            progressResume()
                            l_AdminPasswordInputView.Dispose()
                            LastError = CSdkSequence.ESDKLIBERROR.USER_CANCEL
                            Return False
                        End If
                        ' The info edited in the dialog replaces the stored one, so the retry logs
                        ' in with it.
                        Me.m_DeviceManagementInfo = l_AdminPasswordInputView.DeviceManagementInfo
                        l_AdminPasswordInputView.Dispose()

                        progressResume()
                        idCounter += 1
                    End If
                Loop While idCounter <= 1
                ' AFTER_LOGIN_WAIT is a pause in milliseconds after login; zero skips it.
                If Me.AFTER_LOGIN_WAIT <> 0 Then Threading.Thread.Sleep(Me.AFTER_LOGIN_WAIT)

                GetWsdlInf()

                RaiseEvent NextProgress(30)

                'MFPスキャン設定を取得する
                If Not GetScanSetting() Then
                    ' A failed scan setting fetch ends the load with GETSCANSETTING, which the
                    ' Finally maps to System.
                    LastError = CSdkSequence.ESDKLIBERROR.GETSCANSETTING
                    Return False
                End If
                ' No LastError is set here, so whatever GetAdminDataCommon recorded is what the
                ' Finally maps.
                If Not GetAdminDataCommon() Then
                    Return False
                End If

                RaiseEvent NextProgress(50)

                ' Authentication data is fetched only when set to load ByDevice. A simple mode of
                ' None stops with CONFLICT_AUTHDATA. A server-type auth mode only records
                ' CONFLICT_AUTHSERVER and loading goes on, so the call can return True while
                ' ErrorCode ends as ConfAuthenticationServer.
                Dim l_AuthLoadConfig As CLoadConfig = m_DeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.Authentication)
                If l_AuthLoadConfig.DoLoad AndAlso _
                    l_AuthLoadConfig.LoadOption = ELoadOption.ByDevice Then
                    '認証SetupとDeviceからロードの場合
                    If Not GetAuthData() Then
                        Return False
                    End If
                    If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.None Then
                        m_LastError = CSdkSequence.ESDKLIBERROR.CONFLICT_AUTHDATA
                        LastError = CSdkSequence.ESDKLIBERROR.CONFLICT_AUTHDATA
                        Return False
                    ElseIf m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer() Then
                        'Conflicts with the authentication setting.のエラーでグリッドで設定を直してもらう
                        LastError = CSdkSequence.ESDKLIBERROR.CONFLICT_AUTHSERVER
                    End If
                End If

                RaiseEvent NextProgress(80)


                ' Address data follows the same rule: fetched only when set to load ByDevice.
                Dim l_AddressLoadConfig As CLoadConfig = m_DeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.Address)
                If l_AddressLoadConfig.DoLoad AndAlso _
                    l_AddressLoadConfig.LoadOption = ELoadOption.ByDevice Then
                    '通信機器設定SetupとDeviceからロードの場合
                    If Not GetAddressData() Then
                        Return False
                    End If
                End If

                RaiseEvent NextProgress(90)
                ' Box data is fetched when address or authentication is a load function, with the
                ' count taken from the user box maximum already held in m_targetDevice.
                If Me.m_DeviceManagementInfo.IsLoadFunction(EFunction.Address) OrElse Me.m_DeviceManagementInfo.IsLoadFunction(EFunction.Authentication) Then
                    If Not GetBoxData(CInt(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) Then
                        Return False
                    End If
                End If

                Return True
            Catch ex As Exception
                ' This path has no Return, so the function yields False, the default for Boolean;
                ' the Finally still runs.
                m_ErrorCode = IExecutableTask.EErrorCode.System
            Finally
                Try
                    'ログアウト

                    RaiseEvent NextProgress(100)

                    'エラー状態をコードに変換
                    If LastError <> CSdkSequence.ESDKLIBERROR.NO_ERROR Then
                        ' For example, CONNECT gives Connection, LOGIN gives InvalidAccountInfo,
                        ' and any code not listed, such as GETSCANSETTING, gives System. NO_ERROR
                        ' leaves ErrorCode unchanged, so a System code set by the Catch survives.
                        GetLastOpenApiError()
                        Select Case LastError
                            Case CSdkSequence.ESDKLIBERROR.CONFLICT_AUTHDATA
                                m_ErrorCode = IExecutableTask.EErrorCode.ConfRegistUserText
                            Case CSdkSequence.ESDKLIBERROR.CONFLICT_AUTHSERVER
                                m_ErrorCode = IExecutableTask.EErrorCode.ConfAuthenticationServer
                            Case CSdkSequence.ESDKLIBERROR.USER_CANCEL
                                m_ErrorCode = IExecutableTask.EErrorCode.UserCancel
                            Case CSdkSequence.ESDKLIBERROR.CONNECT
                                m_ErrorCode = IExecutableTask.EErrorCode.Connection
                            Case CSdkSequence.ESDKLIBERROR.LOGIN
                                m_ErrorCode = IExecutableTask.EErrorCode.InvalidAccountInfo
                            Case Else
                                m_ErrorCode = IExecutableTask.EErrorCode.System
                        End Select
                    End If

                    ' The same pause is taken before and after Logout, then the connection is
                    ' closed even when login never succeeded.
                    If Me.AFTER_LOGIN_WAIT <> 0 Then Threading.Thread.Sleep(Me.AFTER_LOGIN_WAIT)
                    Logout()
                    If Me.AFTER_LOGIN_WAIT <> 0 Then Threading.Thread.Sleep(Me.AFTER_LOGIN_WAIT) '2400i需要
                    DisConnect()
                    ' The logger opened in the constructor is closed after each run; a failure
                    ' while closing it is ignored.
                    Try
                        'ロガー停止
                        If myLogger IsNot Nothing Then myLogger.Close()
                    Catch ex As Exception
                    End Try
                    m_sdk = Nothing
                Catch ex As Exception
                End Try
            End Try
        End Function

        ''' <summary>
        ''' Raised once, from the Finally of Execute.
        ''' </summary>
        Public Event TaskEnd() Implements IExecutableTask.TaskEnd

#Region "Property"
        ''' <summary>
        ''' IExecutableTaskによる抽象プロパティの実体
        ''' </summary>
        Public Property Device() As DRADEVIO.bt.psa.v2.DataObject.CDevice Implements IExecutableTask.Device
            Get
                'V4.1 B315 **NR028
                Dim v20Device As v2.DataObject.CDevice
                ' Each read converts the current result to the v2 form afresh, with the device
                ' data converted separately, so it needs a result that is not Nothing; assigning
                ' Device has no effect.
                v20Device = V31toV20.CConvertDevice.DeviceToV20(Me.m_ResultDevice)
                v20Device.DeviceDataB02 = V31toV20.CConvertDevice.DataDataToV20(Me.m_ResultDevice.DeviceDataB02)
                Return v20Device
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v2.DataObject.CDevice)
            End Set
        End Property
        ''' <summary>
        ''' IExecutableTaskによる抽象プロパティの実体
        ''' </summary>
        Public ReadOnly Property ExecuteResult() As Boolean Implements IExecutableTask.ExecuteResult
            Get
                Return Me.m_ExecuteResult
            End Get
        End Property

        ''' <summary>
        ''' IExecutableTaskによる抽象プロパティの実体
        ''' </summary>
        Public Property Parent() As System.Windows.Forms.Form Implements IExecutableTask.Parent
            Get
                Return m_Parent
            End Get
            Set(ByVal Value As System.Windows.Forms.Form)
                m_Parent = Value
            End Set
        End Property

        ''' <summary>
        ''' Raised with False before a dialog opens and with True after it closes.
        ''' </summary>
        Public Event PauseProgress(ByVal pause As Boolean) Implements IExecutableTask.PauseProgress

        ''<summary>Progress１０％通知イベント</summary>
        Public Event NextProgress As IExecutableTask.NextProgressEventHandler Implements IExecutableTask.NextProgress

        ''' <summary>
        ''' LoadDeviceInfo may replace this with the info edited in a dialog, so reading it after
        ''' Execute returns the edited version.
        ''' </summary>
        Public Property DeviceManagementInfo() As CDeviceManagementInfo Implements IExecutableTask.DeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
            Set(ByVal value As CDeviceManagementInfo)
                m_DeviceManagementInfo = value
            End Set
        End Property
#End Region


        ''' <summary>
        ''' True when any one of device configuration, authentication or address is set to load from
        ''' the device.
        ''' </summary>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean
            If isLoadFromDevice(_DeviceManagementInfo, EFunction.DeviceConfiguration) Then Return True
            If isLoadFromDevice(_DeviceManagementInfo, EFunction.Authentication) Then Return True
            If isLoadFromDevice(_DeviceManagementInfo, EFunction.Address) Then Return True
            Return False

        End Function

        ''' <summary>
        ''' A function counts only when DoLoad is set and LoadOption is ByDevice; DoLoad with any
        ''' other option gives False.
        ''' </summary>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _Function As EFunction) As Boolean
            Dim l_CLoadConfig As CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
            If l_CLoadConfig.DoLoad AndAlso l_CLoadConfig.LoadOption = ELoadOption.ByDevice Then Return True
            Return False
        End Function

        ''<summary>Progress設定通知メソッド：ビュー制御なしのシーンにおける</summary>
        Private Sub progressSuspend()
            '中止ボタンを有効に：キャンセルできるか再度確認：ビューの停止禁止制御は親コードからの直接制御に移行した

            RaiseEvent PauseProgress(False)
            ' The parent is disabled so it takes no input while the dialog is open; progressResume
            ' enables it again.
            m_Parent.Enabled = False

        End Sub

        ''<summary>Progress設定解除通知メソッド：ビュー制御なしのシーンにおける</summary>
        Private Sub progressResume()
            m_Parent.Enabled = True
            '中止ボタンを無効に
            RaiseEvent PauseProgress(True)

        End Sub

#Region "ログファイル"

        ''<summary>ログファイル名称の読書き</summary>
        Public Property LogFileName() As String Implements IExecutableTask.LogFileName
            Get
                Return m_LogFileName
            End Get
            Set(ByVal Value As String)
                m_LogFileName = Value
            End Set
        End Property
#End Region

#Region "エラーコード"
        Public Property ErrorCode() As IExecutableTask.EErrorCode Implements IExecutableTask.ErrorCode
            Get
                Return m_ErrorCode
            End Get
            Set(ByVal Value As IExecutableTask.EErrorCode)
                Me.m_ErrorCode = Value
            End Set
        End Property
#End Region

#Region "DeviceDataの提供"
        ''<summary>V1.8追加機能用にDeviceのデータリストを生成された順に格納して返します</summary>
        Public Property DeviceDataList() As DRADEVIO.bt.psa.v2.DataObject.IDevice() Implements DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.DeviceDataList
            Get
                ' Built on first read: slot 0 holds the v31 result, slot 1 its v30 conversion with
                ' the abbreviation collection converted separately, slot 2 a v23 form made from
                ' the v30 device, and slot 3 a v20 form made from the v23 device. Each older form
                ' is derived from the next newer one, and IDevice(3) gives four slots, indexes 0
                ' to 3.
                If Me.m_DeviceDataList Is Nothing Then
                    'V602/d
                    Me.m_DeviceDataList = New v2.DataObject.IDevice(3) {}
                    Me.m_DeviceDataList(0) = Me.m_ResultDevice.Copy

                    Dim v30Device As New v3.DataObjectV30.CDevice
                    '105**NR028
                    v30Device = V31toV30.CConvertDevice.DeviceToV30(Me.m_ResultDevice).Copy
                    v30Device.DeviceDataB02 = V31toV30.CConvertDevice.DataDataToV30(Me.m_ResultDevice.DeviceDataB02).Copy
                    v30Device.DeviceDataB02.Address.AbbrCollection =
                        DataConvertV31.UnityToUnity.V31toV30.Address.CAbbr.Convert(Me.m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    Me.m_DeviceDataList(1) = v30Device
                    '105**NR028$
                    Dim v23Device As New v2.DataObjectV23.CDevice
                    v23Device = V30toV23.CConvertDevice.DeviceToV23(v30Device).Copy
                    v23Device.DeviceDataB02 = V30toV23.CConvertDevice.DataDataToV23(v30Device.DeviceDataB02).Copy
                    Me.m_DeviceDataList(2) = v23Device

                    Dim v20Device As New v2.DataObject.CDevice
                    v20Device = v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DeviceToV20(v23Device).Copy
                    v20Device.DeviceDataB02 = v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(v23Device.DeviceDataB02).Copy
                    Me.m_DeviceDataList(3) = v20Device
                End If
                Return Me.m_DeviceDataList
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v2.DataObject.IDevice())
                ' Assigning Nothing makes the next read rebuild the list from the current result.
                m_DeviceDataList = Value
            End Set
        End Property
        ''<summary>GetDeviceメソッドに当該のキー名称が含まれているか</summary>
        Public Function GetDevice(ByVal key As String) As DRADEVIO.bt.psa.v2.DataObject.IDevice Implements DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.GetDevice
            ' Scans the cached field directly, so it relies on DeviceDataList having been read or
            ' assigned first; it returns the first entry whose Key matches, or Nothing.
            For Each _dev As v2.DataObject.IDevice In m_DeviceDataList
                If _dev.Key.Equals(key) Then Return _dev
            Next
            Return Nothing
        End Function
#End Region

    End Class

End Namespace
