' Loads one device's data for a bulk copy and hands it back through the task interface. Execute
' first reads the encrypted local file. It then either returns that copy or, when a function is
' set to load from the device, calls LoadDeviceInfo and merges the fetched parts into the result.
' LoadDeviceInfo connects, confirms SSL, logs in and fetches settings, running its dialogs modally
' over Parent while progress is paused. Its Finally always logs out, disconnects and closes the
' logger. The caller sets DeviceManagementInfo and Parent before Execute, then reads Device,
' ExecuteResult and ErrorCode after TaskEnd.
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v2.DataObject.Device
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.SdkLib.ComSequence
Imports DRADEVIO.bt.psa.v2.SdkLib.Gui
Imports DRADEVIO.bt.psa.v2.SdkLib.Logger
Imports System.Threading
Imports System.Windows.Forms

Namespace ExecutableTask

    ''' <summary>デバイスを読み込むタスク</summary>
    Public Class CBulkCopySourceDeviceLoadTask
        Inherits CSdkSequence
        Implements IExecutableTask

        Public Event OnProgress(ByVal percentage As Integer)

        ''' <summary>
        ''' Result handed out by Device and DeviceDataList; Execute fills it, and leaves it Nothing
        ''' when local-file management finds no file.
        ''' </summary>
        Private m_ResultDevice As CDevice

        ''' <summary>暗号化キー</summary>
        Private m_CryptoKey As String

        ''' <summary>
        ''' Outcome read through ExecuteResult; stays False whenever Execute catches an exception.
        ''' </summary>
        Private m_ExecuteResult As Boolean

        ''' <summary>
        ''' Owner window for every dialog; progressSuspend and progressResume toggle its Enabled
        ''' flag, so it must be set before any dialog path is reached.
        ''' </summary>
        Private m_Parent As Form


        ''' <summary>一時停止イベント</summary>
        Public Shadows Event PauseProgress(ByVal bPauseByUser As Boolean) Implements IExecutableTask.PauseProgress

        ''' <summary>タスク完了</summary>
        Public Shadows Event TaskEnd() Implements IExecutableTask.TaskEnd

        ''' <summary>コンストラクター</summary>
        ''' <param name="_LogFolder">ログフォルダ</param>
        ''' <param name="_DataFolder">データフォルダ</param>
        ''' <param name="_CryptoKey">暗号化キー</param>
        Public Sub New(ByVal _LogFolder As String, ByVal logFileName As String, ByVal _DataFolder As String, ByVal _CryptoKey As String)
            MyBase.New(_LogFolder, _DataFolder)
            m_CryptoKey = _CryptoKey

            ' If the base constructor already opened a logger, it is closed and replaced by one
            ' writing to the given file name in the same log folder.
            If myLogger IsNot Nothing Then
                myLogger.Close()
                myLogger = Nothing
            End If

            m_LogFileName = logFileName
            myLogger = New CFileLogger(m_LogFolder, m_LogFileName)

        End Sub

        ''' <summary>実行</summary>
        Public Sub Execute() Implements IExecutableTask.Execute
            ' The Finally raises TaskEnd on every path, including the early Exit Sub returns, so
            ' listeners are always told the task is over.
            Try

                ' Lets pending window messages run before the blocking load starts.
                Application.DoEvents()

                RaiseEvent NextProgress(10)
                ' Reads the saved device from the data folder with the crypto key; the SysObjectId
                ' from the management info is then stamped onto it.
                m_targetDevice = CLocalFileConctol.LoadLocalFile(m_DataFolder, m_DeviceManagementInfo, m_CryptoKey)
                If m_targetDevice IsNot Nothing Then m_targetDevice.SysObjectId = m_DeviceManagementInfo.SysObjectId

                ' Local-file management never contacts the device: success depends only on whether
                ' the file could be read.
                If m_DeviceManagementInfo.IsLocalFileManagement Then

                    If m_targetDevice Is Nothing Then
                        m_ExecuteResult = False
                        m_ResultDevice = Nothing
                        Exit Sub
                    Else
                        m_ExecuteResult = True
                    End If
                    m_ResultDevice = m_targetDevice.Copy

                Else
                    ' With no saved file, an empty device is the base, so the merge below always
                    ' has a target.
                    If m_targetDevice Is Nothing Then
                        m_targetDevice = New CDevice
                    End If
                    m_ResultDevice = m_targetDevice.Copy


                    ' Cleared here so a stale error from an earlier run is not mapped by
                    ' LoadDeviceInfo.
                    m_LastError = ESDKLIBERROR.NO_ERROR

                    ' True when ADMIN, AUTH or ADDR is set to load with the DEVICE option;
                    ' otherwise the local copy is returned as is.
                    If isLoadFromDevice(m_DeviceManagementInfo) Then

                        m_ExecuteResult = LoadDeviceInfo()

                        If m_ExecuteResult Then

                            ' Admin settings are always taken from the device; authentication and
                            ' address data are copied only for functions loaded from the device,
                            ' so the other parts keep their values from the local file.
                            m_ResultDevice.DeviceDataB02.DeviceAdminSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy()

                            If isLoadFromDevice(m_DeviceManagementInfo, CEnumDefine.EFunction.AUTH) Then
                                m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy
                            End If

                            If isLoadFromDevice(m_DeviceManagementInfo, CEnumDefine.EFunction.ADDR) Then
                                m_ResultDevice.DeviceDataB02.Address = m_targetDevice.DeviceDataB02.Address.Copy

                                ' The permanent scan setting is taken together with the address
                                ' book.
                                m_ResultDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.Copy
                            End If

                            ' DeviceData receives a full copy of the device-loaded DeviceDataB02,
                            ' not the merged result's DeviceDataB02.
                            m_ResultDevice.DeviceData = m_targetDevice.DeviceDataB02.Copy()

                            ' The merged result is saved back, encrypted with the same key, so the
                            ' next local read sees it.
                            CLocalFileConctol.WriteToLocalFile(m_ResultDevice, m_DeviceManagementInfo, m_DataFolder, m_CryptoKey)
                        End If
                    Else
                        ' Nothing is loaded from the device, so the local or empty copy counts as
                        ' success.
                        m_ExecuteResult = True
                    End If

                End If

                ' Runs for local and device loads alike: with AUTH requested, an authentication
                ' mode of ErrorMode or None fails the task and sets the NO_AUTHINF fault status.
                If m_DeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.AUTH).DoLoad Then
                    If m_ResultDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.ErrorMode OrElse _
                        m_ResultDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.None Then
                        m_ExecuteResult = False
                        m_DeviceManagementInfo.FaultStatus = DeviceManagement.CDeviceManagementInfo.EFaultStatus.EFaultStatus_NO_AUTHINF
                        Exit Sub
                    End If
                End If

            Catch ex As Exception
                ' Exceptions are not rethrown; the caller only sees a False ExecuteResult.
                m_ExecuteResult = False
            Finally
                RaiseEvent TaskEnd()
            End Try
        End Sub

        ''' <summary>
        ''' Connects and fetches device data step by step, raising progress 20, 30, 50, 80, 90 and
        ''' finally 100. A failed step returns False with LastError set, and the Finally maps
        ''' LastError to ErrorCode. When an exception is caught, the function returns False,
        ''' ErrorCode is OTHER, and the Finally may overwrite it.
        ''' </summary>
        Public Function LoadDeviceInfo() As Boolean
            LastError = ESDKLIBERROR.NO_ERROR
            LastSdkError = 1

            ' Keeps the Get calls below writing into a device object even when called on its own.
            If m_targetDevice Is Nothing Then
                m_targetDevice = New CDevice
            End If
            RaiseEvent NextProgress(20)

            'デバイス接続
            Try
                ' Only a password mismatch gets a second chance: the user edits the connection
                ' settings and one more Connect is tried; any other connect failure ends with
                ' CONNECT.
                If Not Connect(m_DeviceManagementInfo) Then

                    GetLastOpenApiError()

                    ' GetLastOpenApiError fills LastOapError_ErrorDetails, so it must run before
                    ' this comparison.
                    If LastOapError_ErrorDetails.Equals(COapError.PasswordMismatch) Then

                        Dim connectionSettedForm As New FCommunicationSetting()
                        connectionSettedForm.DeviceManagementInfoData = m_DeviceManagementInfo

                        progressSuspend()

                        ' Progress is paused and the parent disabled while the dialog is shown;
                        ' every exit path calls progressResume so the parent is re-enabled.
                        If connectionSettedForm.ShowDialog(m_Parent) = DialogResult.Cancel Then
                            'キャンセルの場合、処理を中断する。
                            progressResume()
                            connectionSettedForm.Dispose()
                            LastError = ESDKLIBERROR.USER_CANCEL

                            Return False
                        End If

                        progressResume()

                        ' The edited settings replace the management info for the retry and for
                        ' all later steps.
                        m_DeviceManagementInfo = connectionSettedForm.DeviceManagementInfoData
                        connectionSettedForm.Dispose()

                        If Not Connect(m_DeviceManagementInfo) Then
                            LastError = ESDKLIBERROR.CONNECT
                            Return False
                        End If

                    Else
                        LastError = ESDKLIBERROR.CONNECT
                        Return False
                    End If

                End If

                'SSL証明書チェック  SSL仕様変更
                Dim validDevsslCertificate As Boolean

                Dim sslWarniyngForm As FSSLWarning
                ' With SSL on, the device certificate's issuer, subject and validity term are
                ' shown; only a Yes answer continues and marks the SSL as confirmed. Without SSL,
                ' an OK answer on a separate warning is required. Any other answer is a
                ' USER_CANCEL.
                If m_DeviceManagementInfo.OpenApiInfo.SSLOn Then
                    'SSL通信
                    validDevsslCertificate = GetDevSSLCertificate()

                    ' The certificate fields shown below are read from m_targetDevice, which
                    ' GetDevSSLCertificate is expected to have filled.
                    sslWarniyngForm = New FSSLWarning

                    progressSuspend()
                    sslWarniyngForm.DeviceName = m_DeviceManagementInfo.RegisterName
                    sslWarniyngForm.DeviceIPAddress = m_DeviceManagementInfo.HostAddress
                    sslWarniyngForm.ModelName = m_DeviceManagementInfo.ModelName
                    sslWarniyngForm.GroupName = m_DeviceManagementInfo.GroupName

                    sslWarniyngForm.Issuer = m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Issuer
                    sslWarniyngForm.Subject = m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Subject
                    sslWarniyngForm.Term = m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Validity.GetTerm

                    If sslWarniyngForm.ShowDialog(m_Parent) = DialogResult.Yes Then
                        m_DeviceManagementInfo.OpenApiInfo.ConfirmedSsl = True
                    Else
                        progressResume()
                        sslWarniyngForm.Dispose()

                        LastError = ESDKLIBERROR.USER_CANCEL
                        Return False
                    End If
                    sslWarniyngForm.Dispose()
                    sslWarniyngForm = Nothing
                    progressResume()
                ElseIf Not m_DeviceManagementInfo.OpenApiInfo.SSLOn Then


                    ' The dialog must return OK; closing it any other way counts as a cancel, not
                    ' only the Cancel button.
                    progressSuspend()

                    Dim sslNoneForm As New FSSLNone
                    sslNoneForm.RegisterName = m_DeviceManagementInfo.RegisterName
                    sslNoneForm.IpAddress = m_DeviceManagementInfo.HostAddress
                    sslNoneForm.GroupName = m_DeviceManagementInfo.GroupName
                    sslNoneForm.ModelName = m_DeviceManagementInfo.ModelName
                    If Not sslNoneForm.ShowDialog(m_Parent) = DialogResult.OK Then
                        progressResume()
                        sslNoneForm.Dispose()
                        'cancel
                        LastError = ESDKLIBERROR.USER_CANCEL
                        Return False
                    End If
                    sslNoneForm.Dispose()

                    progressResume()
                End If

                Dim iTryCount As Integer
                ' At most two login attempts. Example: a failure at iTryCount 0 asks for the admin
                ' password and stores the edited info; a failure at iTryCount 1 ends with LOGIN,
                ' while a success on either pass exits the loop.
                For iTryCount = 0 To 1
                    'ログイン
                    If Login(m_DeviceManagementInfo) Then
                        Exit For
                    Else
                        If iTryCount = 1 Then
                            LastError = ESDKLIBERROR.LOGIN
                            Return False
                        Else
                            Dim inputView As New AdminPasswordInputView()
                            inputView.DeviceManagementInfo = m_DeviceManagementInfo

                            progressSuspend()

                            If inputView.ShowDialog(m_Parent) = DialogResult.Cancel Then
                                progressResume()
                                inputView.Dispose()
                                '失敗
                                LastError = ESDKLIBERROR.USER_CANCEL
                                Return False
                            Else
                                m_DeviceManagementInfo = inputView.DeviceManagementInfo
                                inputView.Dispose()
                            End If

                            progressResume()
                        End If
                    End If
                Next

                ' The same optional pause is used after login and before logout and disconnect.
                If AFTER_LOGIN_WAIT <> 0 Then Thread.Sleep(AFTER_LOGIN_WAIT)

                GetWsdlInf()

                RaiseEvent NextProgress(30)

                ' Scan settings and common admin data are fetched whatever functions were chosen.
                ' GetAdminDataCommon leaves LastError to its own code.
                If Not GetScanSetting() Then

                    LastError = ESDKLIBERROR.GETSCANSETTING
                    Return False
                End If

                If Not GetAdminDataCommon() Then
                    Return False
                End If

                RaiseEvent NextProgress(50)

                '21 認証情報（ローカルファイルは読み込まない）
                Dim loadConfig As CLoadConfig = m_DeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.AUTH)
                ' Authentication is fetched only when AUTH uses the DEVICE option; a device
                ' reporting mode None after a successful fetch is a CONFLICT_AUTHDATA error.
                If loadConfig.DoLoad AndAlso loadConfig.LoadOption = CEnumDefine.ELoadOption.DEVICE Then


                    If Not GetAuthData() Then
                        Return False
                    End If
                    If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.None Then
                        LastError = ESDKLIBERROR.CONFLICT_AUTHDATA
                        Return False
                    End If

                End If

                RaiseEvent NextProgress(80)

                '31, 32 アドレス帳
                loadConfig = m_DeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.ADDR)
                ' The address book is fetched only when ADDR uses the DEVICE option, mirroring the
                ' AUTH check above.
                If loadConfig.DoLoad AndAlso loadConfig.LoadOption = CEnumDefine.ELoadOption.DEVICE Then
                    If Not GetAddressData() Then
                        Return False
                    End If
                End If

                RaiseEvent NextProgress(90)

                'BOX所有者解決の為、ユーザーBOXを読み込む
                If m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.ADDR) OrElse m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.AUTH) Then

                    ' The user box count comes from the box configuration already loaded into
                    ' m_targetDevice, converted to Int32 for GetBoxData.
                    If Not GetBoxData(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) Then
                        Return False
                    End If
                End If

                ' The Finally still runs after this return, so the session is closed on success as
                ' well.
                Return True

            Catch ex As Exception
                ' No Return here, so the function yields the default False.
                m_ErrorCode = IExecutableTask.EErrorCode.EErrorCode_OTHER
            Finally
                ' Cleanup is wrapped so a failure during logout or disconnect cannot replace the
                ' result already decided.
                Try
                    RaiseEvent NextProgress(100)

                    ' Only CONFLICT_AUTHDATA, USER_CANCEL, CONNECT and LOGIN get their own codes;
                    ' every other LastError, such as GETSCANSETTING, becomes OTHER.
                    If LastError <> ESDKLIBERROR.NO_ERROR Then
                        GetLastOpenApiError()
                        Select Case LastError
                            Case ESDKLIBERROR.CONFLICT_AUTHDATA
                                m_ErrorCode = IExecutableTask.EErrorCode.EErrorCode_CONFLICT_AUTHDATA
                            Case ESDKLIBERROR.USER_CANCEL
                                m_ErrorCode = IExecutableTask.EErrorCode.EErrorCode_USER_CANCEL
                            Case ESDKLIBERROR.CONNECT
                                m_ErrorCode = IExecutableTask.EErrorCode.EErrorCode_CONNECT
                            Case ESDKLIBERROR.LOGIN
                                m_ErrorCode = IExecutableTask.EErrorCode.EErrorCode_LOGIN
                            Case Else
                                m_ErrorCode = IExecutableTask.EErrorCode.EErrorCode_OTHER
                        End Select
                    End If


                    ' Logout comes before DisConnect; the logger is then closed, so a later run
                    ' needs a new task or logger.
                    If AFTER_LOGIN_WAIT <> 0 Then Thread.Sleep(AFTER_LOGIN_WAIT)
                    Logout()
                    If AFTER_LOGIN_WAIT <> 0 Then Thread.Sleep(AFTER_LOGIN_WAIT)
                    DisConnect()
                    Try
                        If myLogger IsNot Nothing Then myLogger.Close()

                    Catch ex As Exception
                    End Try
                    ' Clears the SDK handle after disconnecting.
                    m_sdk = Nothing
                Catch ex As Exception
                End Try
            End Try
        End Function

        ''' <summary>読み込んだ装置情報</summary>
        Public Property Device() As CDevice Implements IExecutableTask.Device
            Get
                Return m_ResultDevice
            End Get
            Set(ByVal Value As CDevice)
                m_ResultDevice = Value
            End Set
        End Property

        ''' <summary>
        ''' Result of the last Execute; read it after TaskEnd.
        ''' </summary>
        Public ReadOnly Property ExecuteResult() As Boolean Implements IExecutableTask.ExecuteResult
            Get
                Return m_ExecuteResult
            End Get
        End Property


        Public Property Parent() As Form Implements IExecutableTask.Parent
            Get
                Return m_Parent
            End Get
            Set(ByVal Value As Form)
                m_Parent = Value
            End Set
        End Property


        ''' <summary>装置管理情報のセット／ゲット</summary>
        Public Property DeviceManagementInfo() As CDeviceManagementInfo Implements IExecutableTask.DeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
            Set(ByVal value As CDeviceManagementInfo)
                m_DeviceManagementInfo = value
            End Set
        End Property
        ''' <summary>
        ''' 次
        ''' </summary>
        Public Shadows Event NextProgress(ByVal obj As Double) Implements IExecutableTask.NextProgress


        ''' <summary>
        ''' True when any of ADMIN, AUTH or ADDR is set to load with the DEVICE option.
        ''' </summary>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean
            If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.ADMIN) Then Return True
            If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.AUTH) Then Return True
            If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.ADDR) Then Return True
            Return False
        End Function

        ''' <summary>
        ''' A function loads from the device only when DoLoad is set and its LoadOption is DEVICE;
        ''' DoLoad alone with another option gives False.
        ''' </summary>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _Function As CEnumDefine.EFunction) As Boolean
            Dim _LoadConfig As CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)

            If _LoadConfig.DoLoad AndAlso _LoadConfig.LoadOption = CEnumDefine.ELoadOption.DEVICE Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Pause and resume are paired around each modal dialog: the pause event is raised before
        ''' the parent is disabled, and the resume event after it is re-enabled.
        ''' </summary>
        Private Sub progressSuspend()
            RaiseEvent PauseProgress(False)
            m_Parent.Enabled = False
        End Sub
        Private Sub progressResume()
            m_Parent.Enabled = True
            RaiseEvent PauseProgress(True)
        End Sub

        Private m_LogFileName As String

        ''' <summary>ログファイル名</summary>
        Public Property LogFileName() As String Implements IExecutableTask.LogFileName
            Get
                Return m_LogFileName
            End Get
            Set(ByVal Value As String)
                m_LogFileName = Value
            End Set
        End Property

        ''' <summary>エラー番号</summary>
        Private m_ErrorCode As IExecutableTask.EErrorCode

        ''' <summary>エラー番号 ゲッター
        ''' </summary>
        Public Property ErrorCode() As IExecutableTask.EErrorCode Implements IExecutableTask.ErrorCode
            Get
                Return m_ErrorCode
            End Get
            Set(ByVal Value As IExecutableTask.EErrorCode)
                m_ErrorCode = Value
            End Set
        End Property

        Private m_DeviceDataList() As IDevice
        ''' <summary>
        ''' Each Get rebuilds a one-element array holding the current result, so a value assigned
        ''' through the setter is replaced on the next read.
        ''' </summary>
        Public Property DeviceDataList() As IDevice() Implements IExecutableTask.DeviceDataList
            Get
                'データ作成
                ReDim m_DeviceDataList(0)
                m_DeviceDataList(0) = m_ResultDevice

                Return m_DeviceDataList
            End Get
            Set(ByVal Value() As IDevice)
                m_DeviceDataList = Value
            End Set
        End Property

        ''' <summary>
        ''' Searches whatever array DeviceDataList last built or was given and returns the first
        ''' item whose Key equals the given key, or Nothing when none does.
        ''' </summary>
        Public Function GetDevice(ByVal key As String) As IDevice Implements IExecutableTask.GetDevice
            For Each devItem As IDevice In m_DeviceDataList
                If devItem.Key.Equals(key) Then Return devItem
            Next
            Return Nothing
        End Function

    End Class

End Namespace
