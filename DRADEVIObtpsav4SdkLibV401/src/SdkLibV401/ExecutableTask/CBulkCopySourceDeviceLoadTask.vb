' Reads a device's settings to serve as the source of a bulk copy, then hands the result to the
' plugin host in several data-format versions. Execute first loads the intermediate file stored
' under the data folder. If any of user setup, authentication or address is set to load from the
' device, it calls LoadDeviceInfo, which connects, shows the SSL and password dialogs, logs in and
' reads each function's settings, then writes the refreshed intermediate file. Progress, pause and
' end events go to the host while dialogs run on the Parent form. Device and DeviceDataList then
' turn the result into the older data objects the host reads.
Imports System.Threading
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4.SdkLibV401.ComSequence
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20

Namespace SdkLibV401.ExecutableTask
    ''' <summary>
    ''' デバイス情報に対する情報取得タスク
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CBulkCopySourceDeviceLoadTask
        Inherits DRADEVIO.bt.psa.v4.SdkLibV401.ComSequence.CSdkSequence
        Implements DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask

#Region "Declare"
        Public Event OnProgress(ByVal percentage As Integer)
        ''' <summary>
        ''' Result of the task, built as a copy of m_targetDevice in Execute. Device and
        ''' DeviceDataList both convert from this object.
        ''' </summary>
        Private m_ResultDevice As CDevice                                                                               'タスク結果

        ''' <summary>
        ''' Passed unchanged to both the intermediate-file load and the intermediate-file write, so
        ''' the same key must serve both.
        ''' </summary>
        Private m_CryptoKey As String '暗号化キー

        ''' <summary>
        ''' Set only in Execute, from the file-load outcome, from LoadDeviceInfo, or forced to False
        ''' by the authentication checks at the end.
        ''' </summary>
        Private m_ExecuteResult As Boolean                                                                              'ルーチン実行結果
        ''' <summary>
        ''' Owner form for every dialog, disabled while one is open. It must be set through Parent
        ''' before a dialog path runs, because progressSuspend and progressResume use it directly.
        ''' </summary>
        Private m_Parent As Form                                                                                        '親フォーム
#End Region

#Region "IExecutableTask members"
        Public Event PauseProgress As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.PauseProgressEventHandler Implements DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.PauseProgress
        ''' <summary>
        ''' Raised once per Execute call from its Finally block, so the host learns the task has
        ''' ended even when an exception was swallowed.
        ''' </summary>
        Public Event TaskEnd As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.TaskEndEventHandler Implements DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.TaskEnd
        ''' <summary>
        ''' Raised with rising percentages: 10 in Execute, then 20, 30, 50, 80, 90 and 100 in
        ''' LoadDeviceInfo.
        ''' </summary>
        Public Event NextProgress As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.NextProgressEventHandler Implements DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.NextProgress
        Private m_LogFileName As String
        ''' <summary>
        ''' Set only inside LoadDeviceInfo: E006 when an exception is caught, or mapped from
        ''' LastError in its Finally block.
        ''' </summary>
        Private m_ErrorCode As IExecutableTask.EErrorCode
#End Region

#Region "Constructor"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New(ByVal _LogFolder As String, ByVal logFileName As String, ByVal _DataFolder As String, ByVal _CryptoKey As String)
            ' The base sequence keeps the log and data folders. m_LogFolder and m_DataFolder are
            ' used below.
            MyBase.New(_LogFolder, _DataFolder)
            m_CryptoKey = _CryptoKey
            ' Any logger the base constructor opened is closed and dropped, so that only the file
            ' named by logFileName receives this task's log.
            If Me.myLogger IsNot Nothing Then
                Me.myLogger.Close()
                Me.myLogger = Nothing
            End If
            Me.m_LogFileName = logFileName
            ' This logger is closed at the end of LoadDeviceInfo, so later steps of the same task
            ' log nothing to it.
            Me.myLogger = New DRADEVIO.bt.psa.v4.SdkLibV401.Logger.CFileLogger(Me.m_LogFolder, Me.m_LogFileName)
        End Sub
#End Region

#Region "コントロール操作"
        ''' <summary>
        ''' 実行制御
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Execute() Implements DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.Execute
            ' Exceptions are caught and ignored here. m_ExecuteResult then keeps whatever value it
            ' last held, and the Finally block still raises TaskEnd.
            Try
                ''時間がかかるため、メッセージポンプを回す
                Application.DoEvents()


                ''Progress Rate:0percent
                RaiseEvent NextProgress(10)

                '本体情報の読込
                '中間データより読込む
                m_targetDevice = DRADEVIO.bt.psa.v4.SdkLibV401.ComSequence.CLocalFileConctol.LoadLocalFile(m_DataFolder, m_DeviceManagementInfo, m_CryptoKey)
                ' The loaded device carries the SysObjectId from the management info, so the
                ' intermediate data stays tied to the managed device entry.
                If m_targetDevice IsNot Nothing Then m_targetDevice.SysObjectId = m_DeviceManagementInfo.SysObjectId

                ' Under local-file management the device is never contacted, and success simply
                ' means the intermediate file produced a device.
                If (m_DeviceManagementInfo.IsLocalFileManagement) Then
                    '中間ファイルは毎回作成しているため
                    'ローカルファイル管理扱いだが、処理実施
                    If m_targetDevice Is Nothing Then
                        ''処理失敗
                        m_ExecuteResult = False
                    Else

                        ''処理成功
                        m_ExecuteResult = True
                    End If
                    ' The result is taken from the file contents as they stand.
                    m_ResultDevice = m_targetDevice.Copy

                Else
                    ' An empty device stands in when no intermediate file could be read, so the
                    ' copy below and the device reads have an object to fill.
                    If m_targetDevice Is Nothing Then
                        m_targetDevice = New CDevice
                    End If
                    m_ResultDevice = m_targetDevice.Copy
                    ' Cleared before the device work, so a value left from an earlier run cannot
                    ' be mapped to an error code.
                    m_LastError = DRADEVIO.bt.psa.v4.SdkLibV401.ComSequence.CSdkSequence.ESDKLIBERROR.NO_ERROR
                    ' Contact with the device happens only if at least one of user setup,
                    ' authentication or address is set to load from the device. Otherwise the file
                    ' data is the result and the run counts as successful.
                    If isLoadFromDevice(m_DeviceManagementInfo) Then
                        ''本体からの読込があるため、本体へ接続

                        m_ExecuteResult = LoadDeviceInfo()
                        If m_ExecuteResult Then
                            ' The admin settings are always taken from the device after a
                            ' successful read, whatever each function's load option is.
                            m_ResultDevice.DeviceDataB02.DeviceAdminSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy
                            If isLoadFromDevice(m_DeviceManagementInfo, CEnumDefine.EFunction.Authentication) Then
                                ' Authentication is replaced only when it was read from the
                                ' device. Otherwise the value from the intermediate file stays in
                                ' the result.
                                m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy
                            End If
                            If isLoadFromDevice(m_DeviceManagementInfo, CEnumDefine.EFunction.Address) Then
                                m_ResultDevice.DeviceDataB02.Address = m_targetDevice.DeviceDataB02.Address.Copy
                                ' Reading the address book also brings the permanent scan setting,
                                ' so both are copied together to keep the result consistent.
                                m_ResultDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.Copy
                            End If
                            '中間データ保存
                            m_ResultDevice.DeviceData = m_targetDevice.DeviceDataB02.Copy
                            ' The refreshed data is saved back to the intermediate file, encrypted
                            ' with the same key used to load it.
                            DRADEVIO.bt.psa.v4.SdkLibV401.ComSequence.CLocalFileConctol.WriteToLocalFile(m_ResultDevice, m_DeviceManagementInfo, m_DataFolder, m_CryptoKey)
                        End If
                    Else
                        ' Nothing needed from the device, so the file data alone counts as
                        ' success.
                        m_ExecuteResult = True
                    End If

                End If

                ' Runs after either branch and only checks DoLoad, not the load option, so
                ' authentication data from the file is checked too. Example: a file whose simple
                ' mode is TrackAccount gives m_ExecuteResult False and FaultStatus
                ' SIMPLE_AUTHDATA, even when nothing was read from the device.
                If m_DeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.Authentication).DoLoad Then
                    '認証-アプリケーション認証-簡易 連動
                    ''コピー先で自動設定する設定に伴い、データ変換を新規に実施するため

                    If m_ResultDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount OrElse _
                        m_ResultDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly Then
                        ' Either of the two simple modes makes this device unusable as a copy
                        ' source, and the reason is recorded in FaultStatus for the host.
                        m_ExecuteResult = False
                        m_DeviceManagementInfo.FaultStatus = DeviceManagement.CDeviceManagementInfo.EFaultStatus.SIMPLE_AUTHDATA
                    ElseIf m_ResultDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                        ''サーバ認証の競合
                        m_ExecuteResult = False
                        ' Server authentication is checked only when neither simple mode matched,
                        ' so FaultStatus holds one reason at most.
                        m_DeviceManagementInfo.FaultStatus = DeviceManagement.CDeviceManagementInfo.EFaultStatus.AUTH_SERVER
                    End If
                End If
            Catch ex As Exception
            Finally
                ' TaskEnd is raised last, after m_ExecuteResult and FaultStatus are final, so
                ' handlers can read both.
                RaiseEvent TaskEnd()
            End Try
            Return
        End Sub

        ''' <summary>
        ''' 本体への接続、及び情報取得
        ''' </summary>
        ''' <returns>True:成功</returns>
        ''' <remarks></remarks>
        Public Function LoadDeviceInfo() As Boolean
            ' Both error stores start clear, so the Finally block maps only errors from this call.
            LastError = DRADEVIO.bt.psa.v4.SdkLibV401.ComSequence.CSdkSequence.ESDKLIBERROR.NO_ERROR
            Me.LastSdkError = 0

            ' Guards direct calls. Execute already ensures a device on this path.
            If m_targetDevice Is Nothing Then
                m_targetDevice = New CDevice
            End If

            'Progress Rate:10percent
            RaiseEvent NextProgress(20)

            ' Every Return inside this Try passes through the Finally block, which maps LastError
            ' to ErrorCode, logs out and closes the logger.
            Try

                '本体への接続
                If Not Me.Connect(m_DeviceManagementInfo) Then
                    ' Fetches the OpenAPI error detail so a password mismatch can be told apart
                    ' from other connection failures.
                    Me.GetLastOpenApiError()
                    ' Only a password mismatch gets a second chance, through the communication
                    ' settings dialog. Any other connection failure ends with CONNECT.
                    If Me.LastOapError_ErrorDetails.Equals(DRADEVIO.bt.psa.v4.SdkLibV401.ComSequence.COapError.PasswordMismatch) Then
                        Dim gui As New DRADEVIO.bt.psa.v4.SdkLibV401.Gui.FCommunicationSetting
                        gui.DeviceManagementInfoData = Me.m_DeviceManagementInfo
                        ' Progress is paused and the parent disabled for the length of the modal
                        ' dialog. Each exit path below calls progressResume.
                        Me.progressSuspend()

                        If gui.ShowDialog(m_Parent) = Windows.Forms.DialogResult.Cancel Then
                            Me.progressResume()
                            Me.LastError = DRADEVIO.bt.psa.v4.SdkLibV401.ComSequence.CSdkSequence.ESDKLIBERROR.USER_CANCEL
                            Return False
                        End If
                        Me.progressResume()
                        '未反映の内容を反映
                        Me.m_DeviceManagementInfo = gui.DeviceManagementInfoData

                        '冪等のためも、改めて接続
                        If Not Me.Connect(Me.m_DeviceManagementInfo) Then
                            ' The retry is a single attempt. A second failure gives CONNECT with
                            ' no further prompt.
                            Me.LastError = DRADEVIO.bt.psa.v4.SdkLibV401.ComSequence.CSdkSequence.ESDKLIBERROR.CONNECT
                            Return False
                        End If
                    Else
                        Me.LastError = DRADEVIO.bt.psa.v4.SdkLibV401.ComSequence.CSdkSequence.ESDKLIBERROR.CONNECT
                        Return False
                    End If
                End If

                ' Either way the user must confirm before login: a certificate warning for SSL, or
                ' a no-SSL notice otherwise.
                If m_DeviceManagementInfo.OpenApiInfo.SSLOn Then
                    ''SSLワーニングの表示
                    Dim sslWarn As New Gui.FSSLWarning()
                    Me.progressSuspend()
                    sslWarn.DeviceName = m_DeviceManagementInfo.RegisterName
                    sslWarn.DeviceIPAddress = m_DeviceManagementInfo.HostAddress
                    sslWarn.ModelName = m_DeviceManagementInfo.ModelName
                    sslWarn.GroupName = m_DeviceManagementInfo.GroupName
                    ' The certificate details come from m_targetDevice after Connect, so this
                    ' dialog must follow the connection step.
                    sslWarn.Issuer = m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Issuer
                    sslWarn.Subject = m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Subject
                    sslWarn.Term = m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Validity.GetTerm()

                    ' Only Yes confirms. Confirmation is recorded in ConfirmedSsl on the
                    ' management info.
                    If sslWarn.ShowDialog(m_Parent) = DialogResult.Yes Then
                        m_DeviceManagementInfo.OpenApiInfo.ConfirmedSsl = True
                    Else
                        Me.progressResume()
                        Me.LastError = DRADEVIO.bt.psa.v4.SdkLibV401.ComSequence.CSdkSequence.ESDKLIBERROR.USER_CANCEL
                        Return False
                    End If
                    ' The dialog is disposed only on the confirmed path. The cancel path returns
                    ' earlier.
                    sslWarn.Dispose()
                    sslWarn = Nothing
                    Me.progressResume()
                ElseIf Not m_DeviceManagementInfo.OpenApiInfo.SSLOn Then
                    Me.progressSuspend()
                    Dim sslNone As New Gui.FSSLNone()
                    sslNone.RegisterName = m_DeviceManagementInfo.RegisterName
                    sslNone.IpAddress = m_DeviceManagementInfo.HostAddress
                    sslNone.GroupName = m_DeviceManagementInfo.GroupName
                    sslNone.ModelName = m_DeviceManagementInfo.ModelName
                    ' Any result other than OK, including closing the window, counts as a user
                    ' cancel.
                    If sslNone.ShowDialog(m_Parent) <> DialogResult.OK Then
                        Me.progressResume()
                        Me.LastError = DRADEVIO.bt.psa.v4.SdkLibV401.ComSequence.CSdkSequence.ESDKLIBERROR.USER_CANCEL
                        Return False
                    End If
                    Me.progressResume()
                End If


                'ログインする
                '本体の管理者はDeviceManagementInfoに入ってる前提に
                'ログインフェーズでDeviceManagementInfoのデータが必要
                For i As Integer = 0 To 1
                    ' At most two login attempts with one password prompt between them. Example:
                    ' attempt 0 fails, the user enters a password, attempt 1 succeeds and the loop
                    ' exits. If attempt 1 fails, LOGIN is returned with no second prompt.
                    If Me.Login() Then
                        Exit For
                    Else
                        If i = 1 Then
                            Me.LastError = DRADEVIO.bt.psa.v4.SdkLibV401.ComSequence.CSdkSequence.ESDKLIBERROR.LOGIN
                            Return False
                        End If
                    End If

                    ' Reached only after the first failed attempt, because a success exits the
                    ' loop and the second failure returns above.
                    Dim gui As New DRADEVIO.bt.psa.v4.SdkLibV401.Gui.AdminPasswordInputView
                    gui.DeviceManagementInfo = Me.m_DeviceManagementInfo
                    Me.progressSuspend()
                    If gui.ShowDialog(m_Parent) = Windows.Forms.DialogResult.Cancel Then
                        Me.progressResume()
                        Me.LastError = DRADEVIO.bt.psa.v4.SdkLibV401.ComSequence.CSdkSequence.ESDKLIBERROR.USER_CANCEL
                        Return False
                    End If
                    ' The edited management info replaces the current one, so the next Login uses
                    ' the new password.
                    Me.m_DeviceManagementInfo = gui.DeviceManagementInfo
                    Me.progressResume()
                Next

                ' The base AFTER_LOGIN_WAIT gives the device a pause between login and the first
                ' request. Zero skips the wait.
                If AFTER_LOGIN_WAIT <> 0 Then
                    System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                End If

                '本体情報の設定
                Me.GetWsdlInf()

                'Progress Rate:10percent
                RaiseEvent NextProgress(30)

                'スキャン設定 - 常設スキャン設定 - Wsdl設定
                If Not Me.GetDevicePermanentSetting_Scan() Then
                    ' The permanent scan setting is read whatever the load options are, and is
                    ' later copied into the result when addresses are loaded.
                    Me.LastError = DRADEVIO.bt.psa.v4.SdkLibV401.ComSequence.CSdkSequence.ESDKLIBERROR.GETSCANSETTING
                    Return False
                End If
                ' No LastError is set here, so ErrorCode comes from whatever GetAdminDataCommon
                ' left. If it left NO_ERROR, ErrorCode stays unchanged.
                If Not Me.GetAdminDataCommon() Then
                    Return False
                End If

                'Progress Rate:10percent
                RaiseEvent NextProgress(50)

                ' Read only when authentication is both enabled and set to load from the device.
                ' File-based authentication is checked later in Execute.
                If m_DeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.Authentication).DoLoad Then
                    If m_DeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.Authentication).LoadOption = CEnumDefine.ELoadOption.LoadFromDevice Then
                        If Not Me.GetAuthData() Then
                            Return False
                        Else
                            '基本機能ユーザ設定-簡易アプリケーション認証
                            '基本機能ユーザ設定-サーバー認証の競合
                            '上記2点をチェックする
                            If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly Then
                                ' Only TrackPasswordOnly stops the read here. TrackAccount is
                                ' caught by the later check in Execute.
                                Me.LastError = DRADEVIO.bt.psa.v4.SdkLibV401.ComSequence.CSdkSequence.ESDKLIBERROR.CONFLICT_AUTHDATA
                                Return False
                            ElseIf m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer() Then
                                ' Unlike the case above, this does not return, so the read
                                ' continues and may still return True. The Finally block then maps
                                ' the error to E011.
                                Me.LastError = DRADEVIO.bt.psa.v4.SdkLibV401.ComSequence.CSdkSequence.ESDKLIBERROR.CONFLICT_AUTHSERVER
                            End If
                        End If
                    End If
                End If

                'Progress Rate:10percent
                RaiseEvent NextProgress(80)

                ' Same rule as authentication: the address book is read only when enabled and set
                ' to load from the device.
                If m_DeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.Address).DoLoad Then
                    If m_DeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.Address).LoadOption = CEnumDefine.ELoadOption.LoadFromDevice Then
                        ''アドレス帳
                        If Not Me.GetAddressData Then
                            Return False
                        End If
                    End If
                End If

                'Progress Rate:10percent
                RaiseEvent NextProgress(90)

                '基本機能ユーザー設定が必要
                If m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.Address) OrElse _
                    m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.Authentication) Then
                    ' Box data is read when address or authentication is loaded by any load
                    ' option, sized by the user box maximum read earlier from the device.
                    If Not Me.GetBoxData(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox) Then
                        Return False
                    End If
                End If

                ' A success return still passes through the Finally block, which logs out.
                Return True

            Catch ex As Exception
                ' E006 is kept unless LastError also holds an error, in which case the mapping
                ' below overwrites it.
                Me.m_ErrorCode = IExecutableTask.EErrorCode.E006
            Finally
                ' Cleanup errors are swallowed so they cannot replace the return value or the
                ' exception outcome.
                Try
                    'Progress Rate:10percent
                    RaiseEvent NextProgress(100)

                    ' Connection and login errors become host error codes here. Any unlisted
                    ' LastError falls to E006.
                    If Me.LastError <> CSdkSequence.ESDKLIBERROR.NO_ERROR Then
                        GetLastOpenApiError()
                        Select Case Me.LastError
                            Case DRADEVIO.bt.psa.v4.SdkLibV401.ComSequence.CSdkSequence.ESDKLIBERROR.CONFLICT_AUTHDATA
                                Me.m_ErrorCode = IExecutableTask.EErrorCode.E012
                            Case DRADEVIO.bt.psa.v4.SdkLibV401.ComSequence.CSdkSequence.ESDKLIBERROR.CONFLICT_AUTHSERVER
                                Me.m_ErrorCode = IExecutableTask.EErrorCode.E011
                            Case DRADEVIO.bt.psa.v4.SdkLibV401.ComSequence.CSdkSequence.ESDKLIBERROR.USER_CANCEL
                                Me.m_ErrorCode = IExecutableTask.EErrorCode.E013
                            Case DRADEVIO.bt.psa.v4.SdkLibV401.ComSequence.CSdkSequence.ESDKLIBERROR.CONNECT
                                Me.m_ErrorCode = IExecutableTask.EErrorCode.E001           '通信エラー ※webApiエラーの可能性もある
                            Case DRADEVIO.bt.psa.v4.SdkLibV401.ComSequence.CSdkSequence.ESDKLIBERROR.LOGIN
                                Me.m_ErrorCode = IExecutableTask.EErrorCode.E002           '認証エラー
                            Case Else
                                Me.m_ErrorCode = IExecutableTask.EErrorCode.E006           '未定義
                        End Select
                    End If

                    ' Logout is surrounded by the same waits as login, and runs even after a
                    ' failed connection.
                    If AFTER_LOGIN_WAIT <> 0 Then
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If
                    Me.Logout()
                    If AFTER_LOGIN_WAIT <> 0 Then
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If


                    Try
                        ' After this the logger is closed for the rest of the task, including the
                        ' remainder of Execute.
                        If Me.myLogger IsNot Nothing Then
                            Me.myLogger.Close()
                        End If
                    Catch ex As Exception

                    End Try

                Catch ex2 As Exception

                End Try
            End Try
            ' Reached only after the Catch block, since every other path returns inside the Try.
            Return False
        End Function
#End Region

#Region "プロパティ"

        ''' <summary>
        ''' タスクにおける処理の結果を受け渡すためのプロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Property Device() As DRADEVIO.bt.psa.v2.DataObject.CDevice Implements DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.Device
            Get
                Dim retval As DRADEVIO.bt.psa.v2.DataObject.CDevice
                ' A fresh v2.0 object is converted on each read, so changes made by the caller do
                ' not flow back into m_ResultDevice.
                retval = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV20.CConvertDevice.DeviceToV20(Me.m_ResultDevice)
                ' The device data is converted separately and replaces whatever the device-level
                ' conversion put in DeviceDataB02.
                retval.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV20.CConvertDevice.DataDataToV20(Me.m_ResultDevice.DeviceDataB02)
                Return retval
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v2.DataObject.CDevice)
                'ない
            End Set
        End Property

        ''' <summary>
        ''' ルーチンの実行結果
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ReadOnly Property ExecuteResult() As Boolean Implements DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.ExecuteResult
            Get
                Return m_ExecuteResult
            End Get
        End Property

        ''' <summary>
        ''' タスク実行時の親フォーム
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Property Parent() As Form Implements DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.Parent
            Get
                Return m_Parent
            End Get
            Set(ByVal Value As Form)
                ' Must be set before Execute whenever a dialog may appear, since the pause helpers
                ' use this form.
                m_Parent = Value
            End Set
        End Property

        ''' <summary>
        ''' デバイスマネジメント情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DeviceManagementInfo() As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo Implements DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.DeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
                ' Execute and LoadDeviceInfo read this object. Dialog steps may replace it with an
                ' edited copy, so read it again after the task to see the new values.
                m_DeviceManagementInfo = Value
            End Set
        End Property
#End Region

#Region "IExecutableTask members"

        ''' <summary>
        ''' ログファイル名
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Property LogFileName() As String Implements DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.LogFileName
            Get
                Return m_LogFileName
            End Get
            Set(ByVal Value As String)
                ' The logger was already opened in the constructor with the earlier name, so
                ' setting this value later does not change the log file.
                m_LogFileName = Value
            End Set
        End Property

        ''' <summary>
        ''' エラーコード
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Property ErrorCode() As IExecutableTask.EErrorCode Implements DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.ErrorCode
            Get
                Return m_ErrorCode
            End Get
            Set(ByVal Value As IExecutableTask.EErrorCode)
                m_ErrorCode = Value
            End Set
        End Property

        ''' <summary>
        ''' デバイスデータリスト
        ''' </summary>
        ''' <value>IDevice[]</value>
        ''' <returns>IDevice[]</returns>
        ''' <remarks></remarks>
        Private m_DeviceDataList As DRADEVIO.bt.psa.v2.DataObject.IDevice()
        Public Property DeviceDataList() As DRADEVIO.bt.psa.v2.DataObject.IDevice() Implements DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.DeviceDataList
            Get
                ' The list is built once, on the first read, and then cached. Later changes to
                ' m_ResultDevice do not show here unless the setter replaces the list. Index 0
                ' holds the v4.0.1 result itself, and indexes 1 to 5 hold V32, V31, V30, V23 and V20.
                If m_DeviceDataList Is Nothing Then
                    ' Six slots, indexes 0 to 5, filled once in order from the newest format to
                    ' the oldest.
                    m_DeviceDataList = New DRADEVIO.bt.psa.v2.DataObject.IDevice(5) {}
                    m_DeviceDataList(0) = m_ResultDevice.Copy

                    ''Convert (V4.0.1 reaches V3.2 and V3.1 through V4.0, as ConvertToAllDataFormat does)
                    Dim dev40 As DRADEVIO.bt.psa.v4.DataObjectV40.CDevice
                    ' The v4.0 device is only an intermediate step and is not stored in the list.
                    dev40 = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV40.CConvertDevice.DeviceToV40(m_ResultDevice)
                    dev40.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV40.CConvertDevice.DataDataToV40(Me.m_ResultDevice.DeviceDataB02)
                    Dim dev31V32 As New DRADEVIO.bt.psa.v3.DataObjectV32.CDevice
                    ' The V3.2 and V3.1 objects are both converted from the same v4.0 device, not
                    ' one from the other.
                    dev31V32 = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.CConvertDevice.DeviceToV32(dev40).Copy
                    dev31V32.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.CConvertDevice.DataDataToV32(dev40.DeviceDataB02).Copy
                    ' The abbreviation collection gets its own converter and replaces what the
                    ' data conversion produced for it.
                    dev31V32.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.Address.CAbbr.Convert(dev40.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(1) = dev31V32

                    ''Convert
                    Dim dev31 As New DRADEVIO.bt.psa.v3.DataObjectV31.CDevice
                    dev31 = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV31.CConvertDevice.DeviceToV31(dev40).Copy
                    dev31.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV31.CConvertDevice.DataDataToV31(dev40.DeviceDataB02).Copy
                    dev31.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV31.Address.CAbbr.Convert(dev40.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(2) = dev31

                    ''Convert
                    Dim dev30 As New DRADEVIO.bt.psa.v3.DataObjectV30.CDevice
                    ' V3.0 is converted from the V3.1 result, so any data V3.1 lost is lost here
                    ' too.
                    dev30 = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V31toV30.CConvertDevice.DeviceToV30(dev31).Copy
                    dev30.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V31toV30.CConvertDevice.DataDataToV30(dev31.DeviceDataB02).Copy
                    dev30.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V31toV30.Address.CAbbr.Convert(dev31.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(3) = dev30

                    '''''Convert
                    Dim dev23 As New DRADEVIO.bt.psa.v2.DataObjectV23.CDevice

                    ' The V2.3 step has no separate abbreviation conversion, unlike the three
                    ' formats above.
                    dev23 = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V30toV23.CConvertDevice.DeviceToV23(dev30).Copy
                    dev23.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(dev30.DeviceDataB02).Copy

                    m_DeviceDataList(4) = dev23


                    Dim dev20 As New DRADEVIO.bt.psa.v2.DataObject.CDevice

                    dev20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DeviceToV20(dev23).Copy
                    ' The data converter is called with the name it has here, on the V2.3 data,
                    ' and its result fills the V2.0 device.
                    dev20.DeviceDataB02 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(dev23.DeviceDataB02).Copy

                    m_DeviceDataList(5) = dev20

                End If
                Return m_DeviceDataList
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v2.DataObject.IDevice())
                ' A value set here is returned as is, and the list is not rebuilt from
                ' m_ResultDevice.
                m_DeviceDataList = Value
            End Set
        End Property

        ''' <summary>
        ''' デバイスデータ取得
        ''' </summary>
        ''' <param name="key">IDevice.Key()</param>
        ''' <returns>IDevice</returns>
        ''' <remarks></remarks>
        Public Function GetDevice(ByVal key As String) As DRADEVIO.bt.psa.v2.DataObject.IDevice Implements DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.GetDevice
            ' Reads the field directly, not the property, so DeviceDataList must have been read or
            ' set first for the list to exist.
            For Each dev As DRADEVIO.bt.psa.v2.DataObject.IDevice In Me.m_DeviceDataList
                ' String Equals compares ordinally and with case, and the first match in list
                ' order is returned.
                If dev.Key().Equals(key) Then
                    Return dev
                End If
            Next
            ' Nothing means no format in the list has this key.
            Return Nothing
        End Function

#End Region

#Region "Local Methods"


        ''' <summary>
        ''' True if any one of user setup, authentication or address is enabled and set to load from
        ''' the device.
        ''' </summary>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As Boolean
            If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.UserSetup) Then Return True
            If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.Authentication) Then Return True
            If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.Address) Then Return True
            Return False
        End Function

        ''' <summary>
        ''' Both conditions are needed: a function enabled with any other load option gives False.
        ''' </summary>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _Function As CEnumDefine.EFunction) As Boolean
            Dim cfg As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
            If cfg.DoLoad Then
                If cfg.LoadOption = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.ELoadOption.LoadFromDevice Then
                    Return True
                End If
            End If
            Return False
        End Function

        ''' <summary>
        ''' The host is told to pause before the form is disabled, so no progress update arrives
        ''' during the modal dialog.
        ''' </summary>
        Private Sub progressSuspend()
            RaiseEvent PauseProgress(False)
            m_Parent.Enabled = False
        End Sub

        ''' <summary>
        ''' The reverse order of progressSuspend: the form is enabled first, then the host resumes
        ''' progress.
        ''' </summary>
        Private Sub progressResume()
            m_Parent.Enabled = True
            RaiseEvent PauseProgress(True)
        End Sub

#End Region


    End Class
End Namespace
