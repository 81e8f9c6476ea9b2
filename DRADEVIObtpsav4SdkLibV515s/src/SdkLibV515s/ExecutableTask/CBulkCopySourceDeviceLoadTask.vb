' Loads the settings of a bulk-copy source device and hands them out as device objects in many
' data formats. Execute first reads the stored device from the local data folder. Unless the
' management info says the device is managed only from local files, LoadDeviceInfo then connects,
' confirms the SSL state with the user, logs in and reads admin, authentication, address-book and
' box data from the device. The chosen sections are merged into m_ResultDevice and written back to
' the local file. Both paths end with an authentication-mode check that can fail the task, after
' which callers read ExecuteResult, ErrorCode, Device and DeviceDataList.
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v4.DataObjectV515s
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.SdkLibV515s.Gui
Imports DRADEVIO.bt.psa.v4.SdkLibV515s.ComSequence

Namespace SdkLibV515s.ExecutableTask
    ''' <summary>
    ''' 一括コピー実行時のコピー元装置設定取得用としてタスク定義するもの
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CBulkCopySourceDeviceLoadTask
        Inherits CSdkSequence
        Implements IExecutableTask

#Region "変数"
        ''' <summary>
        ''' Options read from the application option file; the data-format converters in Device and
        ''' DeviceDataList take it as an argument.
        ''' </summary>
        Private m_AppOption As AppOption.CAppOption
        ''' <summary>
        ''' Object handed out as the task's result; it starts as a copy of m_targetDevice, and only
        ''' the sections picked in Execute are replaced from the device read.
        ''' </summary>
        Private m_ResultDevice As CDevice
        ''' <summary>
        ''' Key passed to both the local file load and the local file write, so the same value must
        ''' be used for reading and saving.
        ''' </summary>
        Private m_CryptoKey As String
        ''' <summary>
        ''' Outcome reported by ExecuteResult; set only by Execute, including its final
        ''' authentication check and its exception handler.
        ''' </summary>
        Private m_ExecuteResult As Boolean
        ''' <summary>
        ''' Owner of every dialog shown during LoadDeviceInfo and the form that progressSuspend and
        ''' progressResume disable and enable.
        ''' </summary>
        Private m_Parent As Form
        Private m_LogFileName As String
        ''' <summary>
        ''' Set from m_LastError in the Finally block of LoadDeviceInfo, and set to UnknownError
        ''' when Execute catches an exception.
        ''' </summary>
        Private m_ErrorCode As IExecutableTask.EErrorCode
        ''' <summary>
        ''' Cache for DeviceDataList; Nothing until that getter first builds it or the setter stores
        ''' an array.
        ''' </summary>
        Private m_DeviceDataList As v2.DataObject.IDevice()
        Public Event OnProgress(ByVal percentage As Integer) 'ボタンProgress通知イベント
#End Region
#Region "コンストラクタ"
        ''' <summary>
        ''' 一括コピー用デバイスロードのコンストラクタ
        ''' </summary>
        ''' <param name="_LogFolder">ログフォルダパス</param>
        ''' <param name="logFileName">ログファイル名</param>
        ''' <param name="_DataFolder">データフォルダパス</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal _LogFolder As String, ByVal logFileName As String, ByVal _DataFolder As String, ByVal _CryptoKey As String)
            ' The base class takes the log and data folders; the log file name is applied below
            ' with a logger of its own.
            MyBase.New(_LogFolder, _DataFolder)
            m_CryptoKey = _CryptoKey
            ' Any logger already held in myLogger is closed and dropped before a file logger for
            ' the given file name replaces it, so only one logger stays open for this task.
            If Not (myLogger Is Nothing) Then
                myLogger.Close()
                myLogger = Nothing
            End If
            m_LogFileName = logFileName
            myLogger = New Logger.CFileLogger(m_LogFolder, m_LogFileName)
            'アプリケーションオプションインスタンス生成
            m_AppOption = AppOption.CAppOption.CreateInstance(Utility.CConst.APPOPTION_FILE_NAME)
        End Sub
#End Region
#Region "実装"
        ''' <summary>
        ''' タスク実行メソッド
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Execute() Implements IExecutableTask.Execute
            ' Every path, including an exception, ends in the Finally block that raises TaskEnd,
            ' so listeners always learn that the task finished, whatever ExecuteResult says.
            Try
                ' Processes pending window messages before the load starts.
                Application.DoEvents()
                ' LoadDeviceInfo raises 20 and up as it goes when the device is read, and it
                ' always raises 100 from its Finally block.
                RaiseEvent NextProgress(10)            '10パーセント
                '引数のキーよりローカルフォルダからキーが等しい装置情報を読み込む
                m_targetDevice = CLocalFileConctol.LoadLocalFile(MyBase.m_DataFolder, MyBase.m_DeviceManagementInfo, m_CryptoKey)
                '元データのキーを引き継ぐ
                If m_targetDevice IsNot Nothing Then m_targetDevice.SysObjectId = m_DeviceManagementInfo.SysObjectId
                '装置情報管理ファイルの「ローカルファイルからのみ管理」が「Yes」なら
                If m_DeviceManagementInfo.IsLocalFileManagement Then
                    ' With local-file-only management no device access happens; success means only
                    ' that a stored device was found.
                    If m_targetDevice Is Nothing Then
                        m_ExecuteResult = False
                    Else
                        m_ExecuteResult = True
                    End If

                    m_ResultDevice = m_targetDevice.Copy
                Else
                    '初期のCDevice作成(最終的に返す結果オブジェクト)
                    If m_targetDevice Is Nothing Then
                        ' Without a stored device an empty CDevice is the base, so sections not
                        ' read from the device keep their defaults.
                        m_targetDevice = New CDevice
                    End If

                    ' The result is copied before any device read, so it keeps the stored values
                    ' for every section that is not overwritten below.
                    m_ResultDevice = m_targetDevice.Copy
                    ' Reset before deciding whether to read from the device; LoadDeviceInfo resets
                    ' it again when it runs.
                    MyBase.m_LastError = ESDKLIBERROR.NO_ERROR '初期化
                    '設定項目からデバイスから読み込む設定があるか判断(管理情報とライセンスに依存する)
                    If isLoadFromDevice(MyBase.m_DeviceManagementInfo) Then
                        '①E8:デバイスからの読込
                        m_ExecuteResult = LoadDeviceInfo()      'デバイスから必要な情報を読み込む
                        ' On failure m_ResultDevice stays as the stored copy, nothing is written
                        ' to the local file, and m_ErrorCode holds whatever LoadDeviceInfo mapped
                        ' from m_LastError.
                        If m_ExecuteResult Then                 '読込成功？
                            ' コピー元装置情報として必要な項目のみ上書き
                            m_ResultDevice.DeviceDataB02.DeviceAdminSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy

                            'ユーザー認証設定
                            If isLoadFromDevice(MyBase.m_DeviceManagementInfo, EFunction.USER_AUTH) Then
                                ' 常に上書き
                                m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy
                            End If

                            'アドレス帳設定
                            If isLoadFromDevice(MyBase.m_DeviceManagementInfo, EFunction.ADDRESS_BOOK) Then
                                ' 常に上書き
                                m_ResultDevice.DeviceDataB02.Address = m_targetDevice.DeviceDataB02.Address.Copy
                                m_ResultDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.Copy()
                            End If

                            ' デバイスデータBXX 上書き保存
                            m_ResultDevice.DeviceData = m_targetDevice.DeviceDataB02.Copy
                            ' DeviceData receives a copy of the whole B02 data read from the
                            ' device, not the merged DeviceDataB02 built above. The result is then
                            ' saved to the data folder with the same crypto key used for loading,
                            ' and only after a successful device read.
                            CLocalFileConctol.WriteToLocalFile(m_ResultDevice, MyBase.m_DeviceManagementInfo, MyBase.m_DataFolder, m_CryptoKey)
                        End If
                    Else                                        '②E8:ローカルファイルからの読込
                        'ローカル系ファイルは情報をSQLiteファイルからの読込を行っているため、
                        '単にここでは戻り値がTrueの場合はローカルファイル系から値を取得したものとして処理を進める
                        '失敗は①のデバイスアクセス時にエラーアウトさせる
                        m_ExecuteResult = True
                    End If
                End If

                '認証方式(Server認証及び、簡易認証(TrackAccount、TrackPasswordOnlyのいずれか))が設定されている場合はエラーとする
                If (m_DeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.USER_AUTH).DoLoad) Then
                    ' This check needs only DoLoad, not LoadOption, so it also applies to data
                    ' that came from the local file. The simple-mode test comes first, so a device
                    ' that has both TrackAccount or TrackPasswordOnly and server authentication is reported as
                    ' CheckNeeded, not AuthServerFunctionConflict.
                    If (m_ResultDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = DataObjectV515s.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount OrElse _
                        m_ResultDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = DataObjectV515s.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly) Then
                        ' The task fails here even when the device read succeeded. The reason is
                        ' kept in FaultStatus on the management info, and this check does not
                        ' change m_ErrorCode.
                        m_ExecuteResult = False                                         ' コピー元装置管理情報としての実行結果を失敗とする
                        m_DeviceManagementInfo.FaultStatus = CDeviceManagementInfo.EFaultStatus.CheckNeeded                'チェック必要のError設定
                    ElseIf m_ResultDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer = True Then
                        ' Same outcome as the simple-mode case, with a separate fault status for
                        ' server authentication.
                        m_ExecuteResult = False                                         ' コピー元装置管理情報としての実行結果を失敗とする
                        m_DeviceManagementInfo.FaultStatus = CDeviceManagementInfo.EFaultStatus.AuthServerFunctionConflict 'サーバー認証設定有りのError設定
                    End If
                End If
            Catch ex As Exception
                ' Any exception lands here, including one from the local file load. The error code
                ' becomes UnknownError and replaces any code LoadDeviceInfo had set.
                m_ExecuteResult = False
                m_ErrorCode = IExecutableTask.EErrorCode.UnknownError
            Finally
                ' Raised in every outcome, after ExecuteResult and ErrorCode have their final
                ' values.
                RaiseEvent TaskEnd()
            End Try
        End Sub

        ''' <summary>
        ''' オブジェクト名： LoadDeviceInfo
        ''' 機能： オブジェクトが生成されたあと最初に呼び出されるメソッドです。
        ''' デバイスより、情報取得を行い、Deviceオブジェクトにセットします。
        ''' </summary>
        ''' <returns>取得に成功した場合はTrue</returns>
        ''' <remarks>
        ''' </remarks>
        Public Function LoadDeviceInfo() As Boolean

            '内部データの初期化
            MyBase.m_LastError = ESDKLIBERROR.NO_ERROR                  '初期化
            ' Both the library error and the SDK error are cleared, so the mapping in the Finally
            ' block reflects only this call.
            MyBase.LastSdkError = 0

            ' A fresh CDevice is made when none exists, because the SSL dialog and the Get methods
            ' below read and fill m_targetDevice.
            If m_targetDevice Is Nothing Then
                m_targetDevice = New CDevice
            End If

            '通信
            Dim setting As CLoadConfig        'アドレス帳設定

            RaiseEvent NextProgress(20)   '20%

            ' Every return inside this Try, early or not, passes through the Finally block. That
            ' block maps m_LastError to m_ErrorCode, logs out and closes the logger.
            Try
                '接続
                If Not Connect(m_DeviceManagementInfo) Then ' 接続失敗
                    'パスワードエラー
                    GetLastOpenApiError()
                    ' Only a password mismatch gets a second chance: the user edits the
                    ' communication settings in a dialog and one more Connect is tried. Every
                    ' other connect failure ends with CONNECT.
                    If (LastOapError_ErrorDetails.Equals(COapError.PasswordMismatch)) Then
                        'Community名取得ダイアログを表示
                        Dim communicationSetting As New FCommunicationSetting
                        communicationSetting.DeviceManagementInfoData = m_DeviceManagementInfo
                        ' The dialog is modal on m_Parent. Progress is paused and the parent
                        ' disabled while it is open, and both are resumed on the cancel branch and
                        ' on the OK branch.
                        Me.progressSuspend()
                        If (communicationSetting.ShowDialog(m_Parent) = System.Windows.Forms.DialogResult.Cancel) Then
                            progressResume()
                            MyBase.m_LastError = ESDKLIBERROR.USER_CANCEL
                            Return False
                        Else
                            progressResume()
                            '再接続
                            m_DeviceManagementInfo = communicationSetting.DeviceManagementInfoData
                            If Not Connect(m_DeviceManagementInfo) Then
                                MyBase.m_LastError = ESDKLIBERROR.CONNECT
                                Return False
                            End If
                        End If
                    Else
                        MyBase.m_LastError = ESDKLIBERROR.CONNECT
                        Return False
                    End If
                End If

                ' Either an SSL warning with the certificate or a no-SSL notice is shown, and the
                ' user must accept it for the load to continue. Declining sets USER_CANCEL.
                If m_DeviceManagementInfo.OpenApiInfo.SSLOn Then
                    Dim sslWarning As New FSSLWarning
                    Me.progressSuspend()
                    sslWarning.DeviceName = m_DeviceManagementInfo.RegisterName
                    sslWarning.DeviceIPAddress = m_DeviceManagementInfo.HostAddress
                    sslWarning.ModelName = m_DeviceManagementInfo.ModelName
                    sslWarning.GroupName = m_DeviceManagementInfo.GroupName
                    ' The certificate fields come from the admin device info in m_targetDevice,
                    ' not from the management info.
                    sslWarning.Issuer = m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Issuer
                    sslWarning.Subject = m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Subject
                    sslWarning.Term = m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Validity.GetTerm()
                    If sslWarning.ShowDialog(m_Parent) = Windows.Forms.DialogResult.Yes Then
                        ' The acceptance is stored on the management info that
                        ' DeviceManagementInfo returns.
                        Me.m_DeviceManagementInfo.OpenApiInfo.ConfirmedSsl = True
                    Else
                        ' The form is disposed on the cancel path as well as after acceptance.
                        sslWarning.Dispose()
                        Me.progressResume()
                        m_LastError = ESDKLIBERROR.USER_CANCEL
                        Return False
                    End If
                    sslWarning.Dispose()        '後始末
                    sslWarning = Nothing
                    Me.progressResume()
                ElseIf m_DeviceManagementInfo.OpenApiInfo.SSLOn = False Then
                    Me.progressSuspend()
                    'SSL通信が行われません。ダイアログ
                    Dim sslNone As New FSSLNone
                    sslNone.RegisterName = m_DeviceManagementInfo.RegisterName
                    sslNone.IpAddress = m_DeviceManagementInfo.HostAddress
                    sslNone.GroupName = m_DeviceManagementInfo.GroupName
                    sslNone.ModelName = m_DeviceManagementInfo.ModelName
                    ' OK is the only answer that continues; the empty Then branch falls through to
                    ' the dispose below.
                    If sslNone.ShowDialog(Me.Parent) = Windows.Forms.DialogResult.OK Then
                    Else
                        sslNone.Dispose()
                        Me.progressResume()
                        m_LastError = ESDKLIBERROR.USER_CANCEL
                        Return False
                    End If
                    sslNone.Dispose()
                    Me.progressResume()
                End If

                'Login
                Dim counter As Integer = 0
                ' At most two Login attempts, with one password dialog between them. Counter 0
                ' fails, the dialog is shown, counter becomes 1 and the loop repeats; a second
                ' failure with counter 1 ends with LOGIN. Success on either try exits at once.
                Do
                    If Login() Then
                        Exit Do
                    Else
                        If counter = 1 Then
                            MyBase.m_LastError = ESDKLIBERROR.LOGIN
                            Return False
                        Else
                            'パスワードダイアログ
                            Dim adminPasswordDialog As New Gui.AdminPasswordInputView
                            adminPasswordDialog.DeviceManagementInfo = m_DeviceManagementInfo
                            Me.progressSuspend()

                            If adminPasswordDialog.ShowDialog(Me.Parent) = Windows.Forms.DialogResult.Cancel Then
                                Me.progressResume()
                                MyBase.m_LastError = ESDKLIBERROR.USER_CANCEL
                                Return False
                            End If
                            ' The management info from the dialog replaces the task's own before
                            ' the second Login.
                            Me.m_DeviceManagementInfo = adminPasswordDialog.DeviceManagementInfo
                            Me.progressResume()

                        End If

                    End If
                    counter = counter + 1
                Loop While counter <= 1

                '待ち時間設定がある場合
                If (AFTER_LOGIN_WAIT) Then
                    ' AFTER_LOGIN_WAIT is both the condition and the sleep length in milliseconds,
                    ' so no wait happens when it evaluates as false.
                    Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                End If

                'Device情報取得
                GetSupportMessage()     'サポートメッセージ情報
                GetWsdlInf()            'WSDL情報

                '進捗
                RaiseEvent NextProgress(30)   '30%
                ' GETSCANSETTING has no case of its own in the Finally mapping and becomes
                ' UnknownError.
                If Not GetDevicePermanentSetting_Scan() Then
                    MyBase.m_LastError = ESDKLIBERROR.GETSCANSETTING
                    Return False
                End If

                '管理者設定取得(管理者設定は全情報に含まれる情報なので特別な設定なしで必ず取得する)
                '管理者設定
                If Not GetAdminDataCommon() Then
                    ' No error code is set here; the Finally mapping runs only if
                    ' GetAdminDataCommon itself left m_LastError other than NO_ERROR.
                    Return False
                End If

                '進捗
                RaiseEvent NextProgress(50)   '50%

                '認証設定
                setting = m_DeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.USER_AUTH)
                ' Authentication data is read only when the function is enabled and set to LOAD,
                ' which is the same test isLoadFromDevice uses.
                If setting.DoLoad AndAlso setting.LoadOption = ELoadOption.LOAD Then
                    If Not GetAuthData() Then
                        Return False
                    Else
                        '認証方式がTrackAccount、TrackPasswordOnlyの場合、エラーとする
                        If (m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = DataObjectV515s.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount Or _
                            m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = DataObjectV515s.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly) Then
                            'Error
                            MyBase.m_LastError = ESDKLIBERROR.CONFLICT_AUTHDATA
                            ' TrackAccount or TrackPasswordOnly stops the load here, before the address book and
                            ' box data are read.
                            Return False
                        ElseIf (m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer) Then
                            ' A warning, not a failure: loading goes on and the call can return
                            ' True, yet the Finally block still maps this to ConflictAuthServer in
                            ' m_ErrorCode.
                            MyBase.m_LastError = ESDKLIBERROR.CONFLICT_AUTHSERVER
                            'Warning
                            ' Return False:Warningの場合はFalse指定する必要なし
                        End If
                    End If
                End If

                '進捗
                RaiseEvent NextProgress(80)   '80%

                'アドレス帳設定
                setting = m_DeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.ADDRESS_BOOK)
                ' Same enable-and-LOAD test as for authentication; if it does not pass, the
                ' address book is skipped without error.
                If setting.DoLoad AndAlso setting.LoadOption = ELoadOption.LOAD Then
                    If Not GetAddressData() Then
                        Return False
                    End If
                End If

                '進捗
                RaiseEvent NextProgress(90)   '90%

                'Box設定
                If m_DeviceManagementInfo.IsLoadFunction(EFunction.ADDRESS_BOOK) OrElse m_DeviceManagementInfo.IsLoadFunction(EFunction.USER_AUTH) Then
                    ' Box data follows a looser rule than the sections above: IsLoadFunction for
                    ' either the address book or user authentication is enough. The count passed
                    ' in is the user box limit from the box configuration already held in
                    ' m_targetDevice.
                    If Not GetBoxData(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) Then
                        Return False
                    End If
                End If

                Return True

            Catch ex As Exception
                ' A specific error recorded earlier is kept; only an exception with no error
                ' recorded becomes UNKNOWN. The function then returns False, the default value of
                ' Boolean.
                If MyBase.m_LastError = ESDKLIBERROR.NO_ERROR Then
                    MyBase.m_LastError = ESDKLIBERROR.UNKNOWN
                End If
            Finally
                ' Everything in the Finally block is wrapped, so a failure in logout or logging
                ' cannot escape and hide the result.
                Try
                    RaiseEvent NextProgress(100)   '100%
                    If (MyBase.m_LastError <> ESDKLIBERROR.NO_ERROR) Then
                        ' Fetches the latest Open API error before mapping; the mapping itself
                        ' uses only m_LastError.
                        GetLastOpenApiError()
                        ' For example, USER_CANCEL from a declined SSL dialog becomes UserCancel,
                        ' while GETSCANSETTING or UNKNOWN fall to UnknownError.
                        Select Case MyBase.m_LastError
                            Case ESDKLIBERROR.CONFLICT_AUTHDATA
                                m_ErrorCode = IExecutableTask.EErrorCode.ConflictAuthData
                            Case ESDKLIBERROR.CONFLICT_AUTHSERVER
                                m_ErrorCode = IExecutableTask.EErrorCode.ConflictAuthServer
                            Case ESDKLIBERROR.USER_CANCEL
                                m_ErrorCode = IExecutableTask.EErrorCode.UserCancel
                            Case ESDKLIBERROR.CONNECT
                                m_ErrorCode = IExecutableTask.EErrorCode.ConnectError
                            Case ESDKLIBERROR.LOGIN
                                m_ErrorCode = IExecutableTask.EErrorCode.LoginError
                            Case Else
                                m_ErrorCode = IExecutableTask.EErrorCode.UnknownError
                        End Select

                    End If

                    ' Logout runs on every path, even after a failed Connect or Login, with the
                    ' optional wait before and after it.
                    If (AFTER_LOGIN_WAIT) Then
                        Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If
                    'ログアウト
                    Logout()

                    '待ち時間設定がある場合
                    If (AFTER_LOGIN_WAIT) Then
                        Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If

                    'ログクローズ
                    Try
                        ' The task's file logger is closed at the end of every call.
                        If Not (myLogger Is Nothing) Then
                            myLogger.Close()
                        End If
                    Catch ex As Exception
                    End Try

                Catch ex As Exception
                End Try

            End Try
        End Function

        ''' <summary>
        '''  結果として返す装置情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>直接Deviceを参照するのではなくGet時に外部からDeviceが必要な場合に返す</remarks>
        Public Property Device() As v2.DataObject.CDevice Implements IExecutableTask.Device
            Get
                ' Built anew on each Get by converting m_ResultDevice to V5.0 and then to V2.0.
                ' The B02 data goes through its own converter pair, which takes m_AppOption, and
                ' replaces the B02 data produced by the device conversion.
                Dim ret As v2.DataObject.CDevice = DataConvertV50.UnityToUnity.V50toV20.CConvertDevice.DeviceToV20(DataConvertV515s.UnityToUnity.V515stoV50.CConvertDevice.DeviceToV50(m_ResultDevice))
                ret.DeviceDataB02 = DataConvertV50.UnityToUnity.V50toV20.CConvertDevice.DataDataToV20(DataConvertV515s.UnityToUnity.V515stoV50.CConvertDevice.DataDataToV50(m_ResultDevice.DeviceDataB02), m_AppOption)
                Return ret
            End Get
            Set(ByVal Value As v2.DataObject.CDevice)
                '使用されないプロパティ
            End Set
        End Property

        ''' <summary>
        ''' Execute実行後の結果として返す成否を格納する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ExecuteResult() As Boolean Implements IExecutableTask.ExecuteResult
            Get
                Return m_ExecuteResult
            End Get
        End Property

        ''' <summary>
        ''' 実行元のフォームを設定するプロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>CExecuteTaskから必要な場合にSetする</remarks>
        Public Property Parent() As Form Implements IExecutableTask.Parent
            Get
                Return m_Parent
            End Get
            Set(ByVal Value As Form)
                ' Must be set before Execute reaches any dialog, because progressSuspend and
                ' progressResume use m_Parent directly.
                m_Parent = Value
            End Set
        End Property

        ''' <summary>
        ''' タスク終了イベント
        ''' </summary>
        Public Event TaskEnd() Implements IExecutableTask.TaskEnd

        ''' <summary>
        ''' タスクで操作する装置のデータ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DeviceManagementInfo() As CDeviceManagementInfo Implements IExecutableTask.DeviceManagementInfo
            Get
                ' Backed by the base class field that Execute and LoadDeviceInfo use.
                ' LoadDeviceInfo can replace the instance with one from a dialog, so callers
                ' should read it back after Execute.
                Return m_DeviceManagementInfo
            End Get
            Set(ByVal Value As CDeviceManagementInfo)
                m_DeviceManagementInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' 設定項目にデバイスから読み込むものがあるか判断する
        ''' </summary>
        ''' <param name="_DeviceManagementInfo">装置管理情報</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean
            ' True when any of device setting, user authentication or address book is both enabled
            ' and set to LOAD. They are checked in that order, stopping at the first match.
            If isLoadFromDevice(_DeviceManagementInfo, EFunction.DEVICE_SETTING) Then
                Return True
            End If
            If isLoadFromDevice(_DeviceManagementInfo, EFunction.USER_AUTH) Then
                Return True
            End If
            If isLoadFromDevice(_DeviceManagementInfo, EFunction.ADDRESS_BOOK) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' 指定した機能をデバイスから読み込むか判断する
        ''' </summary>
        ''' <param name="_DeviceManagementInfo">装置管理情報</param>
        ''' <param name="_Function">機能</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _Function As EFunction) As Boolean
            ' config is used without a null check, so ItemByFunction must return an entry for each
            ' function asked for.
            Dim config As CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
            ' For example, DoLoad True with a LoadOption other than LOAD gives False, so that
            ' section keeps its stored value in Execute.
            If config.DoLoad AndAlso config.LoadOption = ELoadOption.LOAD Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' 進捗の一時停止
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub progressSuspend()
            ' Progress is paused before the parent is disabled, and progressResume undoes both in
            ' reverse order. In LoadDeviceInfo each suspend is matched by a resume on every
            ' branch.
            RaiseEvent PauseProgress(False)
            m_Parent.Enabled = False
        End Sub

        ''' <summary>
        ''' 進捗の再開
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub progressResume()
            m_Parent.Enabled = True
            RaiseEvent PauseProgress(True)
        End Sub

        ''' <summary>
        ''' ログファイル名を取得する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LogFileName() As String Implements IExecutableTask.LogFileName
            Get
                Return m_LogFileName
            End Get
            Set(ByVal Value As String)
                ' Only the stored name changes; the logger opened in the constructor keeps writing
                ' to its own file.
                m_LogFileName = Value
            End Set
        End Property

        ''' <summary>
        ''' エラーコードを取得する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ErrorCode() As IExecutableTask.EErrorCode Implements IExecutableTask.ErrorCode
            Get
                Return m_ErrorCode
            End Get
            Set(ByVal Value As IExecutableTask.EErrorCode)
                ' Callers may overwrite the code, but LoadDeviceInfo and Execute overwrite it
                ' again when they run.
                m_ErrorCode = Value
            End Set
        End Property

        ''' <summary>
        ''' 機種別の装置情報を配列にて返す
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DeviceDataList() As v2.DataObject.IDevice() Implements IExecutableTask.DeviceDataList
            Get
                ' The list is built once from m_ResultDevice on first read and then reused. Later
                ' changes to the result are not reflected unless the setter first stores Nothing.
                If m_DeviceDataList Is Nothing Then
                    ' An upper bound of 14 gives 15 slots. Slot 0 is the V5.15s copy. Slots 1 to 11
                    ' are converted from its V5.0 form in the order V422, V421, V42, V41, V345,
                    ' V401, V34, V322, V40, V32, V31. Slots 12 to 14 form a chain: V30 from V31,
                    ' V23 from V30, V20 from V23.
                    m_DeviceDataList = New v2.DataObject.IDevice(14) {}
                    m_DeviceDataList(0) = m_ResultDevice.Copy()
                    ' V5.15sのデータはV5.0を経由して旧形式に変換する
                    Dim resultV50 As DataObjectV50.CDevice = DataConvertV515s.UnityToUnity.V515stoV50.CConvertDevice.DeviceToV50(m_ResultDevice)
                    ' The B02 data is converted separately and replaces the part made by
                    ' DeviceToV50. Every slot from 1 to 11 is built from this one V5.0 object.
                    resultV50.DeviceDataB02 = DataConvertV515s.UnityToUnity.V515stoV50.CConvertDevice.DataDataToV50(m_ResultDevice.DeviceDataB02)

                    Dim deviceV422 As New DataObjectV422.CDevice
                    ' The new instance is replaced at once by the converted copy.
                    deviceV422 = DataConvertV50.UnityToUnity.V50toV422.CConvertDevice.DeviceToV422(resultV50).Copy()
                    deviceV422.DeviceDataB02 = DataConvertV50.UnityToUnity.V50toV422.CConvertDevice.DataDataToV422(resultV50.DeviceDataB02, m_AppOption).Copy()
                    ' The abbreviation collection gets its own converter after the data
                    ' conversion, and this pattern repeats for every slot down to V30.
                    deviceV422.DeviceDataB02.Address.AbbrCollection = DataConvertV50.UnityToUnity.V50toV422.Address.CAbbr.Convert(resultV50.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(1) = deviceV422

                    Dim deviceV421 As New DataObjectV421.CDevice
                    deviceV421 = DataConvertV50.UnityToUnity.V50toV421.CConvertDevice.DeviceToV421(resultV50).Copy()
                    deviceV421.DeviceDataB02 = DataConvertV50.UnityToUnity.V50toV421.CConvertDevice.DataDataToV421(resultV50.DeviceDataB02, m_AppOption).Copy()
                    deviceV421.DeviceDataB02.Address.AbbrCollection = DataConvertV50.UnityToUnity.V50toV421.Address.CAbbr.Convert(resultV50.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(2) = deviceV421

                    Dim deviceV42 As New DataObjectV42.CDevice
                    deviceV42 = DataConvertV50.UnityToUnity.V50toV42.CConvertDevice.DeviceToV42(resultV50).Copy()
                    deviceV42.DeviceDataB02 = DataConvertV50.UnityToUnity.V50toV42.CConvertDevice.DataDataToV42(resultV50.DeviceDataB02, m_AppOption).Copy()
                    deviceV42.DeviceDataB02.Address.AbbrCollection = DataConvertV50.UnityToUnity.V50toV42.Address.CAbbr.Convert(resultV50.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(3) = deviceV42

                    Dim deviceV41 As New DataObjectV41.CDevice
                    deviceV41 = DataConvertV50.UnityToUnity.V50toV41.CConvertDevice.DeviceToV41(resultV50).Copy()
                    deviceV41.DeviceDataB02 = DataConvertV50.UnityToUnity.V50toV41.CConvertDevice.DataDataToV41(resultV50.DeviceDataB02, m_AppOption).Copy()
                    deviceV41.DeviceDataB02.Address.AbbrCollection = DataConvertV50.UnityToUnity.V50toV41.Address.CAbbr.Convert(resultV50.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(4) = deviceV41

                    Dim deviceV345 As New DataObjectV345.CDevice
                    deviceV345 = DataConvertV50.UnityToUnity.V50toV345.CConvertDevice.DeviceToV345(resultV50).Copy()
                    deviceV345.DeviceDataB02 = DataConvertV50.UnityToUnity.V50toV345.CConvertDevice.DataDataToV345(resultV50.DeviceDataB02, m_AppOption).Copy()
                    deviceV345.DeviceDataB02.Address.AbbrCollection = DataConvertV50.UnityToUnity.V50toV345.Address.CAbbr.Convert(resultV50.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(5) = deviceV345

                    Dim deviceV401 As New DataObjectV401.CDevice
                    deviceV401 = DataConvertV50.UnityToUnity.V50toV401.CConvertDevice.DeviceToV401(resultV50).Copy()
                    deviceV401.DeviceDataB02 = DataConvertV50.UnityToUnity.V50toV401.CConvertDevice.DataDataToV401(resultV50.DeviceDataB02, m_AppOption).Copy()
                    deviceV401.DeviceDataB02.Address.AbbrCollection = DataConvertV50.UnityToUnity.V50toV401.Address.CAbbr.Convert(resultV50.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(6) = deviceV401

                    Dim deviceV34 As New DataObjectV34.CDevice
                    deviceV34 = DataConvertV50.UnityToUnity.V50toV34.CConvertDevice.DeviceToV34(resultV50).Copy()
                    deviceV34.DeviceDataB02 = DataConvertV50.UnityToUnity.V50toV34.CConvertDevice.DataDataToV34(resultV50.DeviceDataB02, m_AppOption).Copy()
                    deviceV34.DeviceDataB02.Address.AbbrCollection = DataConvertV50.UnityToUnity.V50toV34.Address.CAbbr.Convert(resultV50.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(7) = deviceV34

                    Dim deviceV322 As New DataObjectV322.CDevice
                    deviceV322 = DataConvertV50.UnityToUnity.V50toV322.CConvertDevice.DeviceToV322(resultV50).Copy()
                    deviceV322.DeviceDataB02 = DataConvertV50.UnityToUnity.V50toV322.CConvertDevice.DataDataToV322(resultV50.DeviceDataB02, m_AppOption).Copy()
                    deviceV322.DeviceDataB02.Address.AbbrCollection = DataConvertV50.UnityToUnity.V50toV322.Address.CAbbr.Convert(resultV50.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(8) = deviceV322

                    Dim deviceV40 As New DataObjectV40.CDevice
                    deviceV40 = DataConvertV50.UnityToUnity.V50toV40.CConvertDevice.DeviceToV40(resultV50).Copy()
                    deviceV40.DeviceDataB02 = DataConvertV50.UnityToUnity.V50toV40.CConvertDevice.DataDataToV40(resultV50.DeviceDataB02, m_AppOption).Copy()
                    deviceV40.DeviceDataB02.Address.AbbrCollection = DataConvertV50.UnityToUnity.V50toV40.Address.CAbbr.Convert(resultV50.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(9) = deviceV40

                    Dim deviceV32 As New v3.DataObjectV32.CDevice
                    deviceV32 = DataConvertV50.UnityToUnity.V50toV32.CConvertDevice.DeviceToV32(resultV50).Copy()
                    deviceV32.DeviceDataB02 = DataConvertV50.UnityToUnity.V50toV32.CConvertDevice.DataDataToV32(resultV50.DeviceDataB02, m_AppOption).Copy()
                    deviceV32.DeviceDataB02.Address.AbbrCollection = DataConvertV50.UnityToUnity.V50toV32.Address.CAbbr.Convert(resultV50.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(10) = deviceV32

                    Dim deviceV31 As New v3.DataObjectV31.CDevice
                    deviceV31 = DataConvertV50.UnityToUnity.V50toV31.CConvertDevice.DeviceToV31(resultV50).Copy()
                    deviceV31.DeviceDataB02 = DataConvertV50.UnityToUnity.V50toV31.CConvertDevice.DataDataToV31(resultV50.DeviceDataB02, m_AppOption).Copy()
                    deviceV31.DeviceDataB02.Address.AbbrCollection = DataConvertV50.UnityToUnity.V50toV31.Address.CAbbr.Convert(resultV50.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(11) = deviceV31

                    Dim deviceV30 As New v3.DataObjectV30.CDevice
                    ' From here on, each format is made from the previous slot's object rather
                    ' than from the V5.0 data, and these converters take no app options.
                    deviceV30 = DataConvertV50.UnityToUnity.V31toV30.CConvertDevice.DeviceToV30(deviceV31).Copy()
                    deviceV30.DeviceDataB02 = DataConvertV50.UnityToUnity.V31toV30.CConvertDevice.DataDataToV30(deviceV31.DeviceDataB02).Copy()
                    deviceV30.DeviceDataB02.Address.AbbrCollection = DataConvertV50.UnityToUnity.V31toV30.Address.CAbbr.Convert(deviceV31.DeviceDataB02.Address.AbbrCollection)
                    m_DeviceDataList(12) = deviceV30

                    Dim deviceV23 As New v2.DataObjectV23.CDevice
                    deviceV23 = DataConvertV50.UnityToUnity.V30toV23.CConvertDevice.DeviceToV23(deviceV30).Copy()
                    deviceV23.DeviceDataB02 = DataConvertV50.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(deviceV30.DeviceDataB02).Copy()
                    ' V23 and V20 have no separate abbreviation step like the slots above.
                    m_DeviceDataList(13) = deviceV23

                    Dim deviceV20 As New v2.DataObject.CDevice
                    deviceV20 = v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DeviceToV20(deviceV23).Copy()
                    deviceV20.DeviceDataB02 = v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(deviceV23.DeviceDataB02).Copy()
                    m_DeviceDataList(14) = deviceV20
                End If
                Return m_DeviceDataList
            End Get
            Set(ByVal Value As v2.DataObject.IDevice())
                ' Storing Nothing makes the next Get rebuild the list; any other array is returned
                ' as it is.
                m_DeviceDataList = Value
            End Set
        End Property

        ''' <summary>
        ''' 装置情報を返す
        ''' </summary>
        ''' <param name="key"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetDevice(ByVal key As String) As v2.DataObject.IDevice Implements IExecutableTask.GetDevice
            'キーが等しい装置情報がある場合返す
            For Each service As v2.DataObject.IDevice In m_DeviceDataList
                ' Reads the field, not the property, so DeviceDataList must have been read or set
                ' before this call. The first entry whose Key equals key is returned, and Nothing
                ' when none matches.
                If (service.Key.Equals(key)) Then
                    Return service
                End If
            Next
            Return Nothing
        End Function


        ''' <summary>
        ''' 進捗通知
        ''' </summary>
        ''' <remarks></remarks>
        Public Event NextProgress(ByVal percentage As Double) Implements IExecutableTask.NextProgress

        ''' <summary>
        ''' 一時停止
        ''' </summary>
        ''' <remarks></remarks>
        Public Event PauseProgress(ByVal isCondition As Boolean) Implements IExecutableTask.PauseProgress

#End Region
    End Class
End Namespace
