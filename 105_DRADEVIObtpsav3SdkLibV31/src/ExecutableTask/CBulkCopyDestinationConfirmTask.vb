' Runs the destination-confirmation step of a bulk copy: it reads the locally stored device data,
' connects to and logs in to the device, refreshes selected parts from it, and writes the merged
' result back to the local file. Execute drives the run and calls LoadDeviceInfo, which fills
' m_targetDevice from the device while m_ResultDevice holds the copy that will be saved and
' exposed. Progress, pause and end are reported through the shadowed interface events. Failures
' are recorded in two places: the device management info's FaultStatus and the task's ErrorCode.
' After a run, callers read Device, DeviceDataList or GetDevice for the converted results.
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v3.DataObjectV31
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports EErrorCode = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.EErrorCode
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo
Imports DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity
Imports DataObjectV2 = DRADEVIO.bt.psa.v2.DataObject

Namespace ExecutableTask
Public Class CBulkCopyDestinationConfirmTask
    Inherits ComSequence.CSdkSequence
    Implements IExecutableTask

    Public Event OnProgress(ByVal percentage As Integer)

    ''' <summary>
    ''' Merged copy that is saved locally and served, converted, by Device and DeviceDataList; it is
    ''' first assigned by Execute.
    ''' </summary>
    Private m_ResultDevice As CDevice
    Private m_CryptoKey As String
    Private m_ExecuteResult As Boolean
    Private m_Parent As Form

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="_LogFolder">ログ出力先フォルダパス</param>
    ''' <param name="_DataFolder">各種JSONファイル格納先フォルダパス</param>
    ''' <param name="logFileName">ログファイル名</param>
    ''' <param name="_CryptoKey">暗号鍵</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal _LogFolder As String, logFileName As String, ByVal _DataFolder As String, ByVal _CryptoKey As String)
        ' The base constructor receives only the folders; the file name is applied below.
        MyBase.New(_LogFolder, _DataFolder)
        m_CryptoKey = _CryptoKey

        ' Any logger the base constructor opened is closed and replaced, so that log output goes
        ' to the caller's chosen file name.
        If Not Me.myLogger Is Nothing Then
            Me.myLogger.Close()
            Me.myLogger = Nothing
        End If
        ' ログファイル名設定
        Me.m_LogFileName = logFileName
        Me.myLogger = New Logger.CFileLogger(m_LogFolder, Me.m_LogFileName)
    End Sub

    Public Sub Execute() Implements IExecutableTask.Execute
        ' Reset at the start of each run so that a code from an earlier run does not remain.
        m_ErrorCode = EErrorCode.NOERROR
        Try
            System.Windows.Forms.Application.DoEvents()
            RaiseEvent NextProgress(10)

            ' A missing or unreadable local file results in an empty CDevice, so the copy and
            ' merge steps below always have an object to work on.
            Me.m_targetDevice = ComSequence.CLocalFileConctol.LoadLocalFile(m_DataFolder, m_DeviceManagementInfo, m_CryptoKey)
            If Me.m_targetDevice Is Nothing Then
                Me.m_targetDevice = New CDevice
            End If
            ' The copy is taken before LoadDeviceInfo overwrites parts of m_targetDevice with data
            ' read from the device. Sections that are not refreshed therefore keep their local
            ' values in the result.
            m_ResultDevice = Me.m_targetDevice.Copy

            Me.m_LastError = ESDKLIBERROR.NO_ERROR

            ' デバイスメイン筐体接続～デバイスデータロード
            m_ExecuteResult = Me.LoadDeviceInfo()

            ' On success only the sections loaded from the device replace local ones: admin
            ' settings always, and authentication and address book only when their load
            ' configuration is DoLoad with FromDevice.
            If m_ExecuteResult = True Then

                m_ResultDevice.DeviceDataB02.DeviceAdminSetting = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy
                ' ユーザ認証情報をローカルファイルと書き換える 
                If isLoadFromDevice(m_DeviceManagementInfo, EFunction.User_Setting) Then
                    m_ResultDevice.DeviceDataB02.Authentication = Me.m_targetDevice.DeviceDataB02.Authentication.Copy
                End If

                ' アドレス帳情報をローカルファイルと書き換える 
                If isLoadFromDevice(m_DeviceManagementInfo, EFunction.Address_Setting) Then
                    m_ResultDevice.DeviceDataB02.Address = Me.m_targetDevice.DeviceDataB02.Address.Copy
                End If

                ' B03を作成
                m_ResultDevice.DeviceData = Me.m_targetDevice.DeviceDataB02.Copy

                ' The result is written back only on success, so a failed confirmation leaves the
                ' local file unchanged.
                ComSequence.CLocalFileConctol.WriteToLocalFile(m_ResultDevice, m_DeviceManagementInfo, m_DataFolder, m_CryptoKey)
                ' デバイスデータ
            Else
                ' 認証が失敗した時の対応
                'PswIsMismatchしていれば「暗号化失敗と返されてるはず)
                ' デバイスデータ読込に失敗しました。接続先デバイスの設定を確認してください
                ' デバイス認証要求設定になっている
                Select Case m_LastError
                    ' 既に認証データが入っている場合 
                    Case ESDKLIBERROR.CONFLICT_AUTHDATA
                        ' LoadDeviceInfo also sets this status itself when the device uses simple
                        ' authentication. Exit Try jumps straight to Finally, which is where every
                        ' other case also ends up.
                        m_DeviceManagementInfo.FaultStatus = EFaultStatus.ConflictAuthData
                        Exit Try
                        ' デバイスがロック中 
                    Case ESDKLIBERROR.DEVICE_LOCK
                        m_DeviceManagementInfo.FaultStatus = EFaultStatus.DeviceLock
                        ' 接続エラー
                    Case ESDKLIBERROR.CONNECT
                        m_DeviceManagementInfo.FaultStatus = EFaultStatus.Connect
                        ' LOGINエラー
                    Case ESDKLIBERROR.LOGIN
                        m_DeviceManagementInfo.FaultStatus = EFaultStatus.Login
                        ' それ以外
                    Case Else
                        ' This covers every other value, for example USER_CANCEL or GETAUTH. If
                        ' the error is still NO_ERROR, as after the HDD check fails, the result is
                        ' also this status.
                        m_DeviceManagementInfo.FaultStatus = EFaultStatus.BulkCopyConfirmGetDeviceDataError
                End Select

            End If

        Catch ex As Exception
            ' Unexpected exceptions are reported through ErrorCode only; FaultStatus keeps
            ' whatever value it had.
            m_ExecuteResult = False
            m_ErrorCode = EErrorCode.BULK_COPY_DEST_CONFIRM_LOAD_ERROR
        Finally
            ' This Finally runs on every path, including exceptions handled above. The inner Try
            ' makes sure TaskEnd is still raised if a PauseProgress handler throws.
            Try
                RaiseEvent PauseProgress(False)

                ' Waits 500 ms after the pause event and before TaskEnd is raised.
                System.Threading.Thread.Sleep(500)
            Catch ex As Exception
            End Try
            RaiseEvent TaskEnd()
        End Try

    End Sub

    ''' <summary>
    ''' Performs the whole device session: it connects, logs in, loads data in a fixed order, and
    ''' always logs out and disconnects in Finally. It returns True only if every required load
    ''' succeeds. On failure it sets LastError, and in Finally translates that into m_ErrorCode.
    ''' </summary>
    Public Function LoadDeviceInfo() As Boolean
        Me.LastError = ESDKLIBERROR.NO_ERROR
        ' Resets the SDK error state for this session, alongside LastError.
        Me.LastSdkError = 1
        Dim _FunctionLoadConfig As DeviceManagement.CLoadConfig
        Dim _BoxLoadConfig As DeviceManagement.CLoadConfig
        ' デバイスデータが入っていない場合は追加
        If Me.m_targetDevice Is Nothing Then Me.m_targetDevice = New CDevice

        RaiseEvent NextProgress(30)
        Try
            ' MFPメイン筐体との接続
            If Me.Connect(Me.m_DeviceManagementInfo) = False Then

                ' Only a password mismatch leads to a retry. Every other connection failure is
                ' reported as CONNECT straight away.
                Me.GetLastOpenApiError()
                If Me.LastOapError_ErrorDetails.Equals(ComSequence.COapError.PasswordMismatch) Then
                    ' Prompts for new communication settings. Parent must be set before this
                    ' point, because progressSuspend disables m_Parent while the modal dialog is
                    ' shown.
                    Dim comset As New Gui.FCommunicationSetting
                    comset.DeviceManagementInfoData = m_DeviceManagementInfo
                    ' デバイスパスワードを促す
                    Me.progressSuspend()
                    If (comset.ShowDialog(Me.m_Parent) = DialogResult.Cancel) Then
                        ' ユーザが中止を選択
                        Me.progressResume()
                        Me.LastError = ESDKLIBERROR.USER_CANCEL
                        ' A cancel still passes through Finally, so the session is logged out and
                        ' disconnected, and ErrorCode becomes BULK_COPY_DEST_CONFIRM_LOAD_ERROR
                        ' through Case Else.
                        Return False
                    End If
                    Me.progressResume()

                    ' パスワードを設定しなおしてもう一度接続を試みる 
                    Me.m_DeviceManagementInfo = comset.DeviceManagementInfoData
                    ' Only one retry is made with the edited settings; a second failure is final.
                    If Me.Connect(Me.m_DeviceManagementInfo) = False Then
                        ' NGなら死ぬ
                        Me.LastError = ESDKLIBERROR.CONNECT
                        Return False
                    End If
                Else
                    Me.LastError = ESDKLIBERROR.CONNECT
                    Return False
                End If
            End If
            ' SSLならロードした証明書を登録
            If Me.m_DeviceManagementInfo.OpenApiInfo.SSLOn Then
                ' The device certificate is registered before Login, so that the login over SSL
                ' can use it.
                Me.GetDevSSLCertificate()
            End If
            ' ログイン
            If Me.Login(Me.m_DeviceManagementInfo) = False Then
                Me.LastError = ESDKLIBERROR.LOGIN
                Return False
            End If

            ' A nonzero AFTER_LOGIN_WAIT is used as a sleep in milliseconds. The same pause is
            ' repeated around logout in Finally.
            If Me.AFTER_LOGIN_WAIT Then Threading.Thread.Sleep(Me.AFTER_LOGIN_WAIT)

            ' WSDL情報を取得する
            Me.GetWsdlInf()

            ' GetAdminDataCommon must run before the HDD check, which reads the admin settings it
            ' loads.
            If Me.GetAdminDataCommon() = False Then
                Return False
            End If
            ' When no HDD is reported as installed, the confirmation is refused. This sets only
            ' FaultStatus, leaving LastError as NO_ERROR.
            If Not Convert.ToBoolean(Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.Installed) Then
                Me.m_DeviceManagementInfo.FaultStatus = EFaultStatus.BulkCopyConfirmGetDeviceDataError
                Return False
            End If

            ' ユーザ認証データロード(詳細)
            RaiseEvent NextProgress(60)
            ' Authentication is read from the device only if the User_Setting configuration is
            ' both DoLoad and FromDevice. This mirrors the isLoadFromDevice check that Execute
            ' uses when merging.
            _FunctionLoadConfig = Me.m_DeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.User_Setting)
            If (_FunctionLoadConfig.DoLoad AndAlso _FunctionLoadConfig.LoadOption = ELoadOption.FromDevice) Then
                If (Me.GetAuthData() = False) Then
                    Me.LastError = ESDKLIBERROR.GETAUTH
                    Return False
                End If
                ' A device set to simple authentication mode is treated as a conflict; the task
                ' stops instead of overwriting that data.
                If Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode Then
                    ' デバイス認証要求設定になっているならエラー 
                    Me.LastError = ESDKLIBERROR.CONFLICT_AUTHDATA
                    Me.m_DeviceManagementInfo.FaultStatus = EFaultStatus.ConflictAuthData
                    Return False
                End If
            End If
            ' アドレス帳情報
            RaiseEvent NextProgress(80)
            ' A failed address book load returns False without setting LastError, so Finally does
            ' not change m_ErrorCode for it.
            _BoxLoadConfig = Me.m_DeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.Address_Setting)
            If (_BoxLoadConfig.DoLoad AndAlso _BoxLoadConfig.LoadOption = ELoadOption.FromDevice) Then
                If (Me.GetAddressData() = False) Then
                    Return False
                End If

            End If

            ' ボックス情報ロード
            RaiseEvent NextProgress(95)
            ' Box data is loaded when either function is selected, using IsLoadFunction rather
            ' than the FromDevice check. The box count passed in is the user MaxNumberOfBox taken
            ' from the admin data loaded earlier.
            If (Me.m_DeviceManagementInfo.IsLoadFunction(EFunction.Address_Setting) OrElse Me.m_DeviceManagementInfo.IsLoadFunction(EFunction.User_Setting)) Then
                If (Me.GetBoxData(Convert.ToInt32(Me.m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) = False) Then
                    Return False
                End If
            End If
            Return True
        Catch ex As Exception
            ' Only exceptions raised inside this method reach this point. Because LastError may
            ' still be set, the mapping in Finally can replace this code.
            Me.m_ErrorCode = EErrorCode.BULK_COPY_DEST_CONFIRM_LOAD_ERROR
            Return False
        Finally
            Try
                RaiseEvent NextProgress(98)
                ' Mapping from LastError to ErrorCode: CONNECT maps to MFP_CONNECT_ERROR, LOGIN to
                ' MFP_LOGIN_ERROR, CONFLICT_AUTHDATA to VALIDATION, and every other non-NO_ERROR
                ' value to the load error.
                If (Me.LastError <> ESDKLIBERROR.NO_ERROR) Then
                    Me.GetLastOpenApiError()

                    Select Case Me.LastError
                        Case ESDKLIBERROR.CONNECT
                            Me.m_ErrorCode = EErrorCode.MFP_CONNECT_ERROR

                        Case ESDKLIBERROR.LOGIN
                            Me.m_ErrorCode = EErrorCode.MFP_LOGIN_ERROR

                        Case ESDKLIBERROR.CONFLICT_AUTHDATA
                            Me.m_ErrorCode = EErrorCode.VALIDATION

                        Case Else
                            Me.m_ErrorCode = EErrorCode.BULK_COPY_DEST_CONFIRM_LOAD_ERROR
                    End Select

                End If
                ' Logout and DisConnect are called on every exit path, including those that return
                ' before Connect succeeded.
                If Me.AFTER_LOGIN_WAIT Then Threading.Thread.Sleep(Me.AFTER_LOGIN_WAIT)
                ' ログアウト
                Me.Logout()
                If Me.AFTER_LOGIN_WAIT Then Threading.Thread.Sleep(Me.AFTER_LOGIN_WAIT)
                ' デバイスとの接続を解除
                Me.DisConnect()

                Try
                    ' The logger is closed at the end of every load. It is wrapped in its own Try
                    ' so that a failure here does not skip clearing m_sdk.
                    If (Not Me.myLogger Is Nothing) Then
                        Me.myLogger.Close()
                    End If
                Catch ex2 As Exception
                End Try

                Me.m_sdk = Nothing

            Catch ex2 As Exception

            End Try

        End Try
    End Function

    Public Property Device() As DataObjectV2.CDevice Implements IExecutableTask.Device
        Get
            ' A new version 2.0 device is built on every read, and its DeviceDataB02 is replaced
            ' by a separately converted copy of the result's B02 data. The setter discards its
            ' value.
            Dim retDevice As DataObjectV2.CDevice = V31toV20.CConvertDevice.DeviceToV20(Me.m_ResultDevice)
            retDevice.DeviceDataB02 = V31toV20.CConvertDevice.DataDataToV20(Me.m_ResultDevice.DeviceDataB02)
            Return retDevice
        End Get
        Set(ByVal Value As DataObjectV2.CDevice)
        End Set
    End Property

    '-----------------------------------------------------------------------------
    '2014.02.24 Modify start プロパティが実行結果を返していなかったのを修正
    '-----------------------------------------------------------------------------
    Public ReadOnly Property ExecuteResult() As Boolean Implements IExecutableTask.ExecuteResult
        Get
            ' Set only by Execute: True after a successful load and False after a failed load or
            ' an exception.
            Return m_ExecuteResult
        End Get
    End Property
    '-----------------------------------------------------------------------------
    '2014.02.24 Modify end
    '-----------------------------------------------------------------------------

    Public Property Parent() As System.Windows.Forms.Form Implements IExecutableTask.Parent
        Get
            Return m_Parent
        End Get
        Set(ByVal Value As System.Windows.Forms.Form)
            m_Parent = Value
        End Set
    End Property

    ''' <summary>
    ''' These interface events are declared with Shadows, so handlers attached through
    ''' IExecutableTask receive what this class raises.
    ''' </summary>
    Public Shadows Event PauseProgress(ByVal isPause As Boolean) Implements IExecutableTask.PauseProgress
    Public Shadows Event TaskEnd() Implements IExecutableTask.TaskEnd
    Public Shadows Property DeviceManagementInfo() As DeviceManagement.CDeviceManagementInfo Implements IExecutableTask.DeviceManagementInfo
        Get
            Return m_DeviceManagementInfo
        End Get
        Set(ByVal value As DeviceManagement.CDeviceManagementInfo)
            Me.m_DeviceManagementInfo = value
        End Set
    End Property
    ''' <summary>
    ''' Progress values raised here are 10, 30, 60, 80, 95 and 98, with steps skipped when a load
    ''' returns early.
    ''' </summary>
    Public Shadows Event NextProgress(ByVal percentage As Double) Implements IExecutableTask.NextProgress

#Region " LoadDeviceInfo用private "
    ''' <summary>
    ''' Returns True if any of Authentication, User_Setting or Address_Setting is configured to load
    ''' from the device.
    ''' </summary>
    Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As DeviceManagement.CDeviceManagementInfo) As Boolean
        If isLoadFromDevice(_DeviceManagementInfo, EFunction.Authentication) Then
            Return True
        End If
        If isLoadFromDevice(_DeviceManagementInfo, EFunction.User_Setting) Then
            Return True
        End If
        If isLoadFromDevice(_DeviceManagementInfo, EFunction.Address_Setting) Then
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' A function counts as loaded from the device only when its load configuration has DoLoad set
    ''' and its LoadOption is FromDevice.
    ''' </summary>
    Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As DeviceManagement.CDeviceManagementInfo, ByVal _Function As EFunction) As Boolean
        Dim _LoadConfig As DeviceManagement.CLoadConfig

        _LoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
        If _LoadConfig.DoLoad AndAlso _LoadConfig.LoadOption = ELoadOption.FromDevice Then
            Return True
        End If
        Return False
    End Function
    Private Sub progressSuspend()
        ' Raises PauseProgress with False before the dialog opens; progressResume raises it with
        ' True afterwards.
        RaiseEvent PauseProgress(False)
        ' 親画面に対する操作を止める 
        Me.m_Parent.Enabled = False
    End Sub
    Private Sub progressResume()
        ' 親画面に対する操作を再開
        Me.m_Parent.Enabled = True
        ' Called on both the cancel path and the continue path, so the parent form is always
        ' enabled again after the dialog.
        RaiseEvent PauseProgress(True)

    End Sub
#End Region

#Region " ログファイル関連 "
    ' メンバー変数を追加
    Private m_LogFileName As String
    '--------------------------------------
    ' ログファイル名プロパティ
    '--------------------------------------
    Public Property LogFileName() As String Implements IExecutableTask.LogFileName
        Get
            Return Me.m_LogFileName
        End Get
        Set(ByVal Value As String)
            Me.m_LogFileName = Value
        End Set
    End Property
#End Region

#Region " エラーコード "
    ' エラーコード
    Private m_ErrorCode As EErrorCode
    ''' <summary>
    ''' エラーコード 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ErrorCode() As EErrorCode Implements IExecutableTask.ErrorCode
        Get
            ' Holds the value set by Execute or by LoadDeviceInfo's Finally after a run, or
            ' whatever a caller assigned.
            Return Me.m_ErrorCode
        End Get
        Set(ByVal Value As EErrorCode)
            Me.m_ErrorCode = Value
        End Set
    End Property
#End Region

#Region " InterfaceDefine.JSON情報"
    Private m_DeviceDataList As DataObjectV2.IDevice()

    Public Property DeviceDataList() As DataObjectV2.IDevice() Implements IExecutableTask.DeviceDataList
        Get
            ' Rebuilt on every read with three entries: index 0 holds the version 3.1 result,
            ' index 1 its version 2.3 conversion and index 2 its version 2.0 conversion. This
            ' overwrites any array stored through the setter.
            ReDim m_DeviceDataList(2)
            m_DeviceDataList(0) = m_ResultDevice
            m_DeviceDataList(1) = V31toV23.CConvertDevice.DeviceToV23(m_ResultDevice)
            m_DeviceDataList(2) = V31toV20.CConvertDevice.DeviceToV20(m_ResultDevice)
            Return m_DeviceDataList
        End Get
        Set(ByVal Value As DataObjectV2.IDevice())
            m_DeviceDataList = Value
        End Set
    End Property

    ''' <summary>
    ''' Searches the array most recently built by the DeviceDataList getter or stored by its setter,
    ''' and returns the first entry whose Key equals key, or Nothing if none matches.
    ''' </summary>
    Function GetDevice(ByVal key As String) As DataObjectV2.IDevice Implements IExecutableTask.GetDevice

        Dim _IDevice As DataObjectV2.IDevice
        For Each _IDevice In m_DeviceDataList
            If _IDevice.Key.Equals(key) Then
                Return _IDevice
            End If
        Next
        Return Nothing
    End Function
#End Region

End Class
End Namespace
