' Loads one device's settings for a bulk copy and hands the result back through the
' IExecutableTask interface. Execute first reads the device's saved local file with the crypto
' key. When the management info says the device itself must be read, it calls LoadDeviceInfo,
' merges the freshly read sections into m_ResultDevice and writes them back to the local file.
' LoadDeviceInfo runs a fixed order: connect, confirm SSL or no-SSL, log in, read the scan, common
' admin, authentication, address book and box data, then log out. Progress, dialogs and the parent
' form's enabled state are coordinated through the NextProgress and PauseProgress events. After
' Execute, callers read Device, ExecuteResult, ErrorCode or the version-converted DeviceDataList.
Imports DRADEVIO.bt.psa.v4.SdkLibV62.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV62.Logger
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.SdkLibV62.Gui
Imports DRADEVIO.bt.psa.v4.DataConvertV62
Imports System.Windows.Forms

Namespace SdkLibV62.ExecutableTask
''' <summary>
''' One instance serves one Execute run. DeviceManagementInfo must be set before Execute, and Parent
''' must be set before any dialog can appear. Execute raises TaskEnd from its Finally, so TaskEnd
''' fires once per call on every path, including failures and early returns. The logger opened in
''' the constructor is closed during the run, so a second Execute on the same instance runs without
''' a logger.
''' </summary>
Public Class CBulkCopySourceDeviceLoadTask : Inherits CSdkSequence : Implements DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask

#Region " フィールド、プロパティ詳細 "
    '-----------------------------------------------------------------------
    ' フィールド、プロパティ
    '-----------------------------------------------------------------------
    ''' <summary>アプリケーションオプションクラス</summary>
    ''' <remarks></remarks>
    Private m_AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption
    ''' <summary>進捗度通知用イベント</summary>
    ''' <remarks></remarks>
    Public Event OnProgress(ByVal percentage As Integer)
    ''' <summary>読み込み結果</summary>
    ''' <remarks></remarks>
    Private m_ResultDevice As DRADEVIO.bt.psa.v4.DataObjectV62.CDevice
    ''' <summary>暗号キー</summary>
    ''' <remarks></remarks>
    Private m_CryptoKey As String
    ''' <summary>実行結果</summary>
    ''' <remarks></remarks>
    Private m_ExecuteResult As Boolean
    ''' <summary>親フォーム</summary>
    ''' <remarks></remarks>
    Private m_Parent As Form
    ''' <summary>タスク終了通知用イベント</summary>
    ''' <remarks></remarks>
    Public Event TaskEnd As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.TaskEndEventHandler Implements DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.TaskEnd
    ''' <summary>このタスクが操作したログファイル名</summary>
    ''' <remarks></remarks>
    Private m_LogFileName As String
    ''' <summary>タスクが失敗した場合に失敗した原因を判別するコード</summary>
    ''' <remarks></remarks>
    Private m_ErrorCode As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.EErrorCode
    ''' <summary>デバイスデータリスト</summary>
    ''' <remarks></remarks>
    Private m_DeviceDataList() As DRADEVIO.bt.psa.v2.DataObject.IDevice
    '-----------------------------------------------------------------------
#End Region

#Region " コンストラクタ詳細 "
    '-----------------------------------------------------------------------
    ' コンストラクタ
    '-----------------------------------------------------------------------
    ''' <summary>コンストラクタ時にデータを設定する</summary>
    ''' <param name="_LogFolder">ログフォルダパス</param>
    ''' <param name="_DataFolder">データフォルダパス</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal _LogFolder As String, ByVal logFileName As String, ByVal _DataFolder As String, _
                        ByVal _CryptoKey As String)
        ' The base sequence receives the log and data folders, which Execute and LoadDeviceInfo
        ' later use as m_LogFolder and m_DataFolder.
        MyBase.New(_LogFolder, _DataFolder)
        ' The same key is used both to decrypt the local file in Execute and to encrypt it again
        ' when device data is written back.
        m_CryptoKey = _CryptoKey
        If Not myLogger Is Nothing Then
            '今と同じファイル名を要求された場合、先に存在する同名ログファイルに上書きしてしまうことを抑止する為、ファイルを閉じる
            myLogger.Close()
            myLogger = Nothing
        End If
        ' Stored before the logger is created so that the LogFileName property reports the file
        ' this task actually opened; setting the property later does not reopen the logger.
        m_LogFileName = logFileName
        ' This logger belongs to the task and is closed in the Finally of LoadDeviceInfo, or in the
        ' Finally of Execute when LoadDeviceInfo does not run.
        myLogger = New CFileLogger(m_LogFolder, m_LogFileName)
        ' The application options are loaded once here and passed to every DataData conversion in
        ' the Device and DeviceDataList getters.
        m_AppOption = AppOption.CAppOption.CreateInstance(Gui.Utility.CConst.APPOPTION_FILE_NAME)
    End Sub
    '-----------------------------------------------------------------------
#End Region

#Region " メソッド詳細 "
    '-----------------------------------------------------------------------
    ' メソッド
    '-----------------------------------------------------------------------
    ''' <summary>タスクを実行する</summary>
    ''' <remarks></remarks>
    Public Sub Execute() Implements DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.Execute

        'エラーが発生した場合は呼び出し元の問題であるため、上位にてユーザーへ通知
        Try

            'UIスレッドが止まるのを避けるため、メッセージを促す
            Application.DoEvents()

            '進捗状況を10%とする
            RaiseEvent NextProgress(10)

            '指定された機器データを取得する
            m_targetDevice = CLocalFileConctol.LoadLocalFile(m_DataFolder, m_DeviceManagementInfo, m_CryptoKey)
            ' LoadLocalFile returns Nothing when the data folder is missing, so the SysObjectId
            ' from the management info is only stamped onto a device that was actually loaded.
            If m_targetDevice IsNot Nothing Then
                m_targetDevice.SysObjectId = m_DeviceManagementInfo.SysObjectId
            End If

            Dim retData As Boolean
            ' In the local-file branch the device is never contacted; the result depends only on
            ' whether a local device was loaded.
            If m_DeviceManagementInfo.IsLocalFileManagement Then
                If m_targetDevice Is Nothing Then
                    '従来処理ではm_targetDeviceがNothingの場合は即異常終了であったが、解析の簡略化を図るため結局一緒と判断する
                    retData = False
                    m_ExecuteResult = False
                Else
                    retData = True
                    m_ExecuteResult = True
                End If
                'コピーインスタンスの生成
                m_ResultDevice = m_targetDevice.Copy()
            Else
                ' In the device branch an empty CDevice stands in for a missing local file, so the
                ' merge below always has an object to copy from and into.
                If (m_targetDevice Is Nothing) Then
                    'ログファイルそのものは存在するが、データフォルダーが無い場合、m_targetDeviceがNothingになる
                    m_targetDevice = New CDevice()
                End If
                'コピーインスタンスの生成
                m_ResultDevice = m_targetDevice.Copy()

                ' Cleared before LoadDeviceInfo, which clears it again through LastError; this
                ' ensures a stale error from an earlier call cannot leak into the result.
                m_LastError = ESDKLIBERROR.NO_ERROR
                ' True when at least one of Print, Authentication or AddressBook is both enabled
                ' and set to the DoLoad option. Otherwise the local data is accepted as it stands
                ' and the run counts as a success.
                If isLoadFromDevice(m_DeviceManagementInfo) Then
                    '機器から情報を取得する設定であれば接続処理等を行う
                    m_ExecuteResult = LoadDeviceInfo()

                    ' Only a successful load is merged; on failure m_ResultDevice keeps the
                    ' local-file copy, and nothing is written back. DeviceAdminSetting is always
                    ' taken from the device because LoadDeviceInfo reads the scan and common admin
                    ' data unconditionally.
                    If m_ExecuteResult Then
                        '読み込みが成功した場合はデータをコピーする
                        m_ResultDevice.DeviceDataB02.DeviceAdminSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy()

                        ' Sections the user did not ask to read from the device keep their
                        ' local-file values in m_ResultDevice.
                        If isLoadFromDevice(m_DeviceManagementInfo, EFunction.Authentication) Then
                            m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy()
                        End If

                        ' The scan permanent setting is taken over together with the address book,
                        ' because the scan entries depend on how the address data was read.
                        If isLoadFromDevice(m_DeviceManagementInfo, EFunction.AddressBook) Then
                            m_ResultDevice.DeviceDataB02.Address = m_targetDevice.DeviceDataB02.Address.Copy()
                            'ScanNo数量の確定
                            'AddressBookがORの時にScanSettingも行うと、例えばScan100がBulk・NBOX1が機器を指していると
                            '一般スキャン領域が109になり、ondemand設定でNBOX2以降の読込先を見つけられない状況になる
                            m_ResultDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan = _
                                m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.Copy
                        End If

                        ' DeviceData is refreshed from m_targetDevice's DeviceDataB02 after the
                        ' section copies, and the merged m_ResultDevice is what gets written to
                        ' the local file.
                        m_ResultDevice.DeviceData = m_targetDevice.DeviceDataB02.Copy()

                        '機器から取得した情報をローカルファイルに反映
                        CLocalFileConctol.WriteToLocalFile(m_ResultDevice, m_DeviceManagementInfo, m_DataFolder, m_CryptoKey)

                    End If

                Else
                    '機器から情報を取得するのでなかった場合
                    m_ExecuteResult = True
                End If
            End If

            ' This check looks only at the DoLoad flag, not at LoadOption, so it applies to
            ' authentication data that came from the local file as well as from the device. It
            ' runs after both branches.
            If m_DeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.Authentication).DoLoad Then
                '-----------------------------------------------
                '一括コピーの場合、下記条件を失敗と判断
                '①簡易認証でのコピー
                '②認証「イメセン他」の対象machine
                '-----------------------------------------------
                '①
                If m_ResultDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = _
                CAuthSetting.EAuthModeSimple.TrackAccount OrElse _
                m_ResultDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = _
                CAuthSetting.EAuthModeSimple.TrackPasswordOnly Then
                    ' Return still passes through Finally, so the logger is closed and TaskEnd is
                    ' raised. FaultStatus tells the caller which rule rejected the device.
                    m_ExecuteResult = False
                    m_DeviceManagementInfo.FaultStatus = CDeviceManagementInfo.EFaultStatus.SimpleAuthSetting
                    Return
                End If
                '追加機能で「認証連動他」がある場合、その機器をエラーとする
                ' ※AuthMode にEsimp以外のModeがある場合、そのmodeは外部サーバーを参照する設定である
                If m_ResultDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                    ' LoadDeviceInfo only records CONFLICT_AUTHSERVER for this case and keeps
                    ' loading; this is where the device is actually rejected, using the
                    ' authentication copied into m_ResultDevice.
                    m_ExecuteResult = False
                    ' 認証サーバ設定エラー
                    m_DeviceManagementInfo.FaultStatus = CDeviceManagementInfo.EFaultStatus.AuthServerSetting
                    Return
                End If
            End If

        Catch ex As Exception
            ' Any exception from loading, copying, converting or writing ends the run as failed.
            ' No FaultStatus is set here; LoadDeviceInfo may already have set ErrorCode.
            m_ExecuteResult = False
        Finally
            Try
                ' LoadDeviceInfo closes the logger and sets it to Nothing in its own Finally; the
                ' Nothing check keeps this second close from running twice.
                If Not myLogger Is Nothing Then
                    myLogger.Close()
                    myLogger = Nothing
                End If
            Catch ex As Exception

            End Try
            'タスク終了を通知する
            RaiseEvent TaskEnd()
        End Try
    End Sub

    ''' <summary>デバイス情報の読み込みを行う</summary>
    ''' <remarks></remarks>
    Public Function LoadDeviceInfo() As Boolean
        ' Both error fields are reset so that the Finally mapping below reflects only errors
        ' raised during this call.
        LastError = ESDKLIBERROR.NO_ERROR
        LastSdkError = 0
        ' The SSL dialog and the data readers below dereference m_targetDevice, so it must not be
        ' Nothing when LoadDeviceInfo is called directly.
        If m_targetDevice Is Nothing Then
            'ログファイルそのものは存在するが、データフォルダーが無い場合、m_targetDeviceがNothingになる
            m_targetDevice = New CDevice()
        End If

        Dim loadResult As Boolean

        '進捗状況を20%とする
        RaiseEvent NextProgress(20)

        ' Exit Try leaves with loadResult still False, but the Finally below still runs, so every
        ' exit path maps the error, logs out and closes the logger.
        Try
            '処理A
            '-----------------------------------------------

            '接続する
            If Not (Connect(m_DeviceManagementInfo)) Then
                ' Only PasswordMismatch gets a retry with new credentials. Any other connect
                ' failure ends the load with CONNECT.
                GetLastOpenApiError()
                ' The OpenAPI error is fetched first so that its details can be checked. A
                ' password mismatch gives one chance to edit the communication settings and
                ' reconnect; a second Connect failure is final.
                If Me.LastOapError_ErrorDetails.Equals(COapError.PasswordMismatch) Then
                    Dim frmCommunicationSetting As New FCommunicationSetting()
                    frmCommunicationSetting.DeviceManagementInfoData = m_DeviceManagementInfo
                    progressSuspend()
                    ' Progress is suspended while the modal dialog is open and resumed on both the
                    ' cancel path and the accept path, so the parent form is never left disabled.
                    If frmCommunicationSetting.ShowDialog(m_Parent) = DialogResult.Cancel Then
                        progressResume()
                        LastError = ESDKLIBERROR.USER_CANCEL
                        loadResult = False
                        Exit Try
                    End If
                    progressResume()
                    ' The dialog's management info replaces the task's own, so the edited
                    ' credentials are used for the reconnect and are visible afterwards through
                    ' the DeviceManagementInfo property.
                    m_DeviceManagementInfo = frmCommunicationSetting.DeviceManagementInfoData
                    '再接続する
                    If Not (Connect(m_DeviceManagementInfo)) Then
                        LastError = ESDKLIBERROR.CONNECT
                        'OpenAPIへのエラーをユーザーへ明示するため中断を行うよう変更
                        'ここでexitしてしまうと、実際には必要な情報（機器名等）を次の処理の中のログ出力に依存してしまう
                        loadResult = False
                        Exit Try
                    End If
                Else
                    LastError = ESDKLIBERROR.CONNECT
                    ' Unlike the other failures this leaves by Return; Finally still runs and maps
                    ' CONNECT to EErrorCode.Connect before False is returned.
                    Return False
                End If
            End If
            '-----------------------------------------------
            'processB
            '-----------------------------------------------
            'SSL対応
            If m_DeviceManagementInfo.OpenApiInfo.SSLOn Then
                '-----------------------------------------------

                '処理C
                '-----------------------------------------------
                '機器認証を行う

                'SSL確認フォームの表示
                Dim FormSSLWarning As New FSSLWarning
                ' The SSL flag selects one of two confirmation dialogs, so the user must confirm
                ' every device before login. With SSL on, the certificate issuer, subject and
                ' validity term shown to the user are read from m_targetDevice after Connect.
                progressSuspend()
                FormSSLWarning.DeviceName = m_DeviceManagementInfo.RegisterName
                FormSSLWarning.DeviceIPAddress = m_DeviceManagementInfo.HostAddress
                FormSSLWarning.ModelName = m_DeviceManagementInfo.ModelName
                FormSSLWarning.GroupName = m_DeviceManagementInfo.GroupName

                '証明書内容をユーザーに通知
                FormSSLWarning.Issuer = m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Issuer
                FormSSLWarning.Subject = m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Subject
                FormSSLWarning.Term = m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Validity.GetTerm

                ' Only Yes counts as acceptance, and it marks the SSL certificate as confirmed in
                ' the OpenAPI info; any other dialog result cancels the load.
                If FormSSLWarning.ShowDialog(m_Parent) = DialogResult.Yes Then
                    m_DeviceManagementInfo.OpenApiInfo.ConfirmedSsl = True
                Else
                    ' Resume comes before Dispose so the parent form is re-enabled even if
                    ' disposing the dialog throws.
                    progressResume()
                    FormSSLWarning.Dispose()
                    LastError = ESDKLIBERROR.USER_CANCEL
                    loadResult = False
                    Exit Try
                End If

                FormSSLWarning.Dispose()
                FormSSLWarning = Nothing

                progressResume()

            ElseIf Not m_DeviceManagementInfo.OpenApiInfo.SSLOn Then
                ' This branch is the exact complement of the SSL check above, so without SSL the
                ' user must accept the no-SSL warning with OK to continue.
                progressSuspend()
                Dim frmSSLNone As New FSSLNone()
                frmSSLNone.RegisterName = m_DeviceManagementInfo.RegisterName
                frmSSLNone.IpAddress = m_DeviceManagementInfo.HostAddress
                frmSSLNone.GroupName = m_DeviceManagementInfo.GroupName
                frmSSLNone.ModelName = m_DeviceManagementInfo.ModelName
                If frmSSLNone.ShowDialog(m_Parent) = DialogResult.OK Then
                    '読み込み継続
                Else
                    progressResume()
                    frmSSLNone.Dispose()
                    LastError = ESDKLIBERROR.USER_CANCEL
                    loadResult = False
                    Exit Try
                End If
                frmSSLNone.Dispose()
                progressResume()
            End If
            '-----------------------------------------------

            '処理D
            '-----------------------------------------------
            'doのIOデータから認証データを読み込む

            Dim login_times As Integer
            ' At most two login attempts are made with one password prompt between them. Example:
            ' attempt 0 fails, the password form is shown and accepted, attempt 1 fails, and the
            ' load ends with LOGIN.
            For login_times = 0 To 1
                If Login() Then
                    '接続できたので抜ける
                    Exit For
                Else
                    ' On the second failure no further prompt is shown; the loop ends here
                    ' instead.
                    If login_times = 1 Then
                        LastError = ESDKLIBERROR.LOGIN
                        loadResult = False
                        Exit Try
                    End If
                    'ログインに失敗した場合のパスワード入力フォーム表示
                    Dim frmPassword As New AdminPasswordInputView
                    frmPassword.DeviceManagementInfo = m_DeviceManagementInfo
                    progressSuspend()
                    If frmPassword.ShowDialog(m_Parent) = DialogResult.Cancel Then
                        progressResume()
                        LastError = ESDKLIBERROR.USER_CANCEL
                        loadResult = False
                        Exit Try
                    End If
                    'IOに接続するユーザーデータを更新
                    m_DeviceManagementInfo = frmPassword.DeviceManagementInfo
                    ' The updated management info carries the newly entered admin credentials into
                    ' the next Login call.
                    progressResume()
                    'ループ再開
                End If
            Next

            'ログイン後待機時間が設定されている場合実行
            If Not Me.AFTER_LOGIN_WAIT = 0 Then
                ' Thread.Sleep takes milliseconds, so AFTER_LOGIN_WAIT is a pause in milliseconds
                ' between login and the first data request. A value of 0 skips it.
                System.Threading.Thread.Sleep(Me.AFTER_LOGIN_WAIT)
            End If

            ' The results of these two calls are not checked here, so they cannot fail the load on
            ' their own.
            GetSupportMessage()

            GetWsdlInf()
            '機器名情報の取得
            '-----------------------------------------------
            '進捗状況を30%とする
            RaiseEvent NextProgress(30)
            ' The scan permanent setting is always read from the device; Execute copies it into
            ' the result only when the address book is loaded.
            If Not (GetDevicePermanentSetting_Scan()) Then
                LastError = ESDKLIBERROR.GETSCANSETTING
                loadResult = False
                Exit Try
            End If

            '-----------------------------------------------------------------------
            '標準機能でない機種による機能分割を排除するため常に読み込む
            '-----------------------------------------------------------------------
            If Not (GetAdminDataCommon()) Then
                ' No LastError is set on this path, so the ErrorCode mapping sees only what
                ' GetAdminDataCommon itself recorded.
                loadResult = False
                Exit Try
            End If

            '-----------------------------------------------
            '-----------------------------------------------

            '処理E
            '-----------------------------------------------
            '認証データを読み込む
            '一括コピーではDLモード以外は読み込まない

            '進捗状況を50%とする
            RaiseEvent NextProgress(50)

            Dim DoLoad As CLoadConfig = m_DeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.Authentication)
            ' Authentication is read only when it is both enabled and set to DoLoad; otherwise the
            ' authentication in m_targetDevice keeps its local-file values.
            If DoLoad.DoLoad AndAlso DoLoad.LoadOption = ELoadOption.DoLoad Then
                If Not (GetAuthData()) Then
                    loadResult = False
                    Exit Try
                End If
                'PDのデータのロードを行わない。
                '一括コピーの場合、下記条件を失敗と判断
                '①簡易認証でのコピー
                '②認証「イメセン他」の対象machine
                '-----------------------------------------------
                '①
                If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = _
                 CAuthSetting.EAuthModeSimple.TrackPasswordOnly Then
                    ' Only TrackPasswordOnly fails the load here; Execute additionally rejects
                    ' TrackAccount after the merge.
                    LastError = ESDKLIBERROR.CONFLICT_AUTHDATA
                    loadResult = False
                    Exit Try
                End If
                '追加機能で「認証連動他」がある場合、その機器をエラーとする
                ' ※AuthMode にEsimp以外のModeがある場合、そのmodeは外部サーバーを参照する設定である
                If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                    ' This records the error without leaving the Try, so the load continues and
                    ' may still return True. The Finally mapping then sets ErrorCode to
                    ' ConflictAuthServer, and Execute rejects the device through its own
                    ' server-mode check.
                    LastError = ESDKLIBERROR.CONFLICT_AUTHSERVER   '認証サーバ設定エラー
                End If
            End If

            '-----------------------------------------------

            '処理F
            '-----------------------------------------------
            '進捗状況を80%とする
            RaiseEvent NextProgress(80)
            'AddressBookデータを読み込む
            Dim DoLoadAddressBook As CLoadConfig = m_DeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.AddressBook)
            ' The address book uses the same enabled-plus-DoLoad test as authentication.
            If DoLoadAddressBook.DoLoad AndAlso DoLoadAddressBook.LoadOption = ELoadOption.DoLoad Then
                If Not (GetAddressData()) Then
                    loadResult = False
                    Exit Try
                End If
            End If

            RaiseEvent NextProgress(90)
            '-----------------------------------------------

            'GetBoxData
            '-----------------------------------------------
            'BoxdataはScan宛先情報をユーザー箱から集める必要があるため、ScanかAuthを実行する時のみに限り実施
            '-----------------------------------------------
            If m_DeviceManagementInfo.IsLoadFunction(EFunction.AddressBook) OrElse m_DeviceManagementInfo.IsLoadFunction(EFunction.Authentication) Then
                ' Box data is needed by both the address book and authentication. The user box
                ' count comes from data already read into m_targetDevice; if Convert.ToInt32
                ' throws, the Catch records Unknown and False is returned.
                If Not (GetBoxData(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox))) Then
                    loadResult = False
                    Exit Try
                End If
            End If

            ' The only place loadResult becomes True; every earlier exit leaves it at its default
            ' of False.
            loadResult = True
        Catch ex As Exception
            ' LastError is not changed here, so if an error was already recorded, the Finally
            ' mapping replaces Unknown with the more specific code.
            m_ErrorCode = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.EErrorCode.Unknown

        Finally
            ' Every cleanup step sits inside this Try, so a failure during logout or logger close
            ' cannot replace the load result.
            Try
                RaiseEvent NextProgress(100)

                ' LastError values are translated into interface error codes. Any value that is
                ' not listed, such as GETSCANSETTING, becomes Unknown. When LastError is NO_ERROR,
                ' m_ErrorCode is left unchanged.
                If LastError <> ESDKLIBERROR.NO_ERROR Then
                    GetLastOpenApiError()
                    Select Case LastError
                        Case ESDKLIBERROR.CONFLICT_AUTHDATA
                            m_ErrorCode = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.EErrorCode.ConflictAuthData
                        Case ESDKLIBERROR.CONFLICT_AUTHSERVER
                            m_ErrorCode = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.EErrorCode.ConflictAuthServer
                        Case ESDKLIBERROR.USER_CANCEL
                            m_ErrorCode = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.EErrorCode.Canceled
                        Case ESDKLIBERROR.CONNECT
                            m_ErrorCode = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.EErrorCode.Connect
                        Case ESDKLIBERROR.LOGIN
                            m_ErrorCode = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.EErrorCode.Login
                        Case Else
                            m_ErrorCode = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.EErrorCode.Unknown
                    End Select
                End If

                'ログイン後待機時間が設定されている場合実行
                If Not Me.AFTER_LOGIN_WAIT = 0 Then
                    ' The same millisecond wait is applied before and after Logout, matching the
                    ' wait that follows Login.
                    System.Threading.Thread.Sleep(Me.AFTER_LOGIN_WAIT)
                End If

                ' Logout is called on every exit path, including those where Connect or Login did
                ' not succeed.
                Logout()

                If Not Me.AFTER_LOGIN_WAIT = 0 Then
                    System.Threading.Thread.Sleep(Me.AFTER_LOGIN_WAIT)
                End If
                Try
                    ' This is the close the constructor's note refers to; Execute's later close
                    ' then finds Nothing and skips.
                    If Not myLogger Is Nothing Then
                        myLogger.Close()
                        myLogger = Nothing
                    End If
                Catch ex As Exception

                End Try
            Catch ex As Exception

            End Try
        End Try
        ' False on every failure or cancel path; ErrorCode and LastError tell the caller which one
        ' occurred.
        Return loadResult

    End Function

    ''' <summary>ローカルへの保存結果を取得</summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Device() As DRADEVIO.bt.psa.v2.DataObject.CDevice Implements DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.Device
        Get
            '諸々の共通データをコピー
            Dim K_Device As DRADEVIO.bt.psa.v2.DataObject.CDevice = _
             DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V62toV20.CConvertDevice.DeviceToV20(m_ResultDevice)
            '個別データは後から上書き(AuthSyncのコピーに下位互換性が必要)
            K_Device.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V62toV20.CConvertDevice.DataDataToV20(m_ResultDevice.DeviceDataB02, m_AppOption)
            ' The common fields come from DeviceToV20, then DeviceDataB02 is replaced by the
            ' options-aware DataDataToV20 result. Each Get builds a new conversion from
            ' m_ResultDevice, and the setter ignores its value.
            Return K_Device
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v2.DataObject.CDevice)
        End Set
    End Property

    ''' <summary>実行結果を取得</summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ExecuteResult() As Boolean Implements DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.ExecuteResult
        Get
            ' Reflects the outcome of the last Execute; it is False before Execute has run.
            Return m_ExecuteResult
        End Get
    End Property

    ''' <summary>親フォームを取得／設定</summary>
    ''' <value>親フォーム</value>
    ''' <remarks></remarks>
    Public Property Parent() As Form Implements DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.Parent
        Get
            Return m_Parent
        End Get
        Set(ByVal Value As Form)
            ' progressSuspend and progressResume use this form directly, so it must be set before
            ' any dialog path in LoadDeviceInfo is reached.
            m_Parent = Value
        End Set
    End Property

    ''' <summary>デバイスアドレス情報を取得／設定</summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property DeviceManagementInfo() As CDeviceManagementInfo Implements IExecutableTask.DeviceManagementInfo
        Get
            ' After LoadDeviceInfo this may be a different object, the one returned by the
            ' communication or password dialog.
            Return m_DeviceManagementInfo
        End Get
        Set(ByVal Value As CDeviceManagementInfo)
            ' Execute and LoadDeviceInfo both read this without a Nothing check, so it must be set
            ' before Execute.
            m_DeviceManagementInfo = Value
        End Set
    End Property

    ''' <summary>機器から情報を取得するか否か</summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean
        ' Example: Print is disabled, Authentication is enabled with LoadOption DoLoad, and
        ' AddressBook is disabled. The second test returns True, so Execute connects to the
        ' device.
        If isLoadFromDevice(_DeviceManagementInfo, EFunction.Print) Then
            'プリントデータ取得を行う場合
            Return True
        ElseIf isLoadFromDevice(_DeviceManagementInfo, EFunction.Authentication) Then
            '認証データ取得を行う場合
            Return True
        ElseIf isLoadFromDevice(_DeviceManagementInfo, EFunction.AddressBook) Then
            'アドレス帳データ取得を行う場合
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>機器から情報を取得するか否か</summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _Function As EFunction) As Boolean
        ' A function counts only when DoLoad is True and LoadOption equals ELoadOption.DoLoad; an
        ' enabled function with any other option is taken from the local file.
        Dim DoLoad As CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
        If DoLoad.DoLoad AndAlso DoLoad.LoadOption = ELoadOption.DoLoad Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>プログレスを表示している間は入力を制御</summary>
    ''' <remarks></remarks>
    Private Sub progressSuspend()
        ' Raised with False to pause the progress display before the form is disabled;
        ' progressResume undoes both steps in reverse order.
        RaiseEvent PauseProgress(False)
        'デバイスリスト上にフォーカスを当てると、スライドパネルの処理に支障が出る為、操作画面ごと止める
        m_Parent.Enabled = False
    End Sub

    ''' <summary>
    ''' Must follow every progressSuspend, or the parent form stays disabled after the dialog
    ''' closes.
    ''' </summary>
    Private Sub progressResume()
        m_Parent.Enabled = True
        RaiseEvent PauseProgress(True)
    End Sub

    ''' <summary>このタスクが操作したログファイル名</summary>
    ''' <remarks></remarks>
    Public Property LogFileName() As String Implements DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.LogFileName
        Get
            Return m_LogFileName
        End Get
        Set(ByVal Value As String)
            ' Changes only the reported name; the logger keeps writing to the file opened in the
            ' constructor.
            m_LogFileName = Value
        End Set
    End Property

    ''' <summary>タスクが失敗した場合に失敗した原因を判別するコード</summary>
    ''' <remarks></remarks>
    Public Property ErrorCode() As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.EErrorCode Implements DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.ErrorCode
        Get
            Return m_ErrorCode
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.EErrorCode)
            ' Besides the caller, LoadDeviceInfo writes this field, from its Catch and from the
            ' LastError mapping in its Finally.
            m_ErrorCode = Value
        End Set
    End Property

    ''' <summary>デバイスデータリストを取得／設定</summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property DeviceDataList() As DRADEVIO.bt.psa.v2.DataObject.IDevice() Implements IExecutableTask.DeviceDataList
        Get
            ' The list is built once, on the first Get. Later changes to m_ResultDevice are not
            ' reflected unless the list is reset by setting it to Nothing. ReDim 22 gives 23
            ' slots, indices 0 to 22, and all of them are filled below: the versions DataConvertV62 converts to.
            If m_DeviceDataList Is Nothing Then
                'デバイスデータリストを作成
                ReDim m_DeviceDataList(22)
                'リストインデックス0は最新バージョン
                m_DeviceDataList(0) = m_ResultDevice.Copy()
                'リストインデックス1以降は解析対象バージョン
                '***************************************************
                '以下、4.5.15用に実装した例※直接解析するために実装
                ' 4.5.15系
                Dim DeviceData61 As DataObjectV61.CDevice = New DataObjectV61.CDevice
                ' Entries 1 to 19 follow the same three steps: convert the device, convert
                ' DeviceDataB02 with the application options, then replace the address
                ' AbbrCollection with its own conversion from m_ResultDevice.
                DeviceData61 = DataConvertV62.UnityToUnity.V62toV61.CConvertDevice.DeviceToV61(m_ResultDevice).Copy
                DeviceData61.DeviceDataB02 = DataConvertV62.UnityToUnity.V62toV61.CConvertDevice.DataDataToV61(m_ResultDevice.DeviceDataB02, m_AppOption, m_ResultDevice.IsMonoMachine).Copy
                DeviceData61.DeviceDataB02.Address.AbbrCollection = DataConvertV62.UnityToUnity.V62toV61.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                m_DeviceDataList(1) = DeviceData61
                ' 4.5.4系_5.0系
                Dim DeviceData60 As DataObjectV60.CDevice = New DataObjectV60.CDevice
                DeviceData60 = DataConvertV62.UnityToUnity.V62toV60.CConvertDevice.DeviceToV60(m_ResultDevice).Copy
                DeviceData60.DeviceDataB02 = DataConvertV62.UnityToUnity.V62toV60.CConvertDevice.DataDataToV60(m_ResultDevice.DeviceDataB02, m_AppOption, m_ResultDevice.IsMonoMachine).Copy
                DeviceData60.DeviceDataB02.Address.AbbrCollection = DataConvertV62.UnityToUnity.V62toV60.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                m_DeviceDataList(2) = DeviceData60
                ' 4.0.2GD_4.5.3系
                Dim DeviceData55 As DataObjectV55.CDevice = New DataObjectV55.CDevice
                DeviceData55 = DataConvertV62.UnityToUnity.V62toV55.CConvertDevice.DeviceToV55(m_ResultDevice).Copy
                DeviceData55.DeviceDataB02 = DataConvertV62.UnityToUnity.V62toV55.CConvertDevice.DataDataToV55(m_ResultDevice.DeviceDataB02, m_AppOption, m_ResultDevice.IsMonoMachine).Copy
                DeviceData55.DeviceDataB02.Address.AbbrCollection = DataConvertV62.UnityToUnity.V62toV55.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                m_DeviceDataList(3) = DeviceData55

                ' 4.0.2_4.0.2GA系
                Dim DeviceData54 As DataObjectV54.CDevice = New DataObjectV54.CDevice
                DeviceData54 = DataConvertV62.UnityToUnity.V62toV54.CConvertDevice.DeviceToV54(m_ResultDevice).Copy
                DeviceData54.DeviceDataB02 = DataConvertV62.UnityToUnity.V62toV54.CConvertDevice.DataDataToV54(m_ResultDevice.DeviceDataB02, m_AppOption, m_ResultDevice.IsMonoMachine).Copy
                DeviceData54.DeviceDataB02.Address.AbbrCollection = DataConvertV62.UnityToUnity.V62toV54.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                m_DeviceDataList(4) = DeviceData54
                ' 4.0.0系_4.0.1系
                Dim DeviceData53 As DataObjectV53.CDevice = New DataObjectV53.CDevice
                DeviceData53 = DataConvertV62.UnityToUnity.V62toV53.CConvertDevice.DeviceToV53(m_ResultDevice).Copy
                DeviceData53.DeviceDataB02 = DataConvertV62.UnityToUnity.V62toV53.CConvertDevice.DataDataToV53(m_ResultDevice.DeviceDataB02, m_AppOption, m_ResultDevice.IsMonoMachine).Copy
                DeviceData53.DeviceDataB02.Address.AbbrCollection = DataConvertV62.UnityToUnity.V62toV53.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                m_DeviceDataList(5) = DeviceData53

                ' 3.5.07GC3
                Dim DeviceData521 As DataObjectV521.CDevice = New DataObjectV521.CDevice
                DeviceData521 = DataConvertV62.UnityToUnity.V62toV521.CConvertDevice.DeviceToV521(m_ResultDevice).Copy
                DeviceData521.DeviceDataB02 = DataConvertV62.UnityToUnity.V62toV521.CConvertDevice.DataDataToV521(m_ResultDevice.DeviceDataB02, m_AppOption, m_ResultDevice.IsMonoMachine).Copy
                DeviceData521.DeviceDataB02.Address.AbbrCollection = DataConvertV62.UnityToUnity.V62toV521.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                m_DeviceDataList(6) = DeviceData521
                ' 3.5.06系_3.5.07系
                Dim DeviceData52 As DataObjectV52.CDevice = New DataObjectV52.CDevice
                DeviceData52 = DataConvertV62.UnityToUnity.V62toV52.CConvertDevice.DeviceToV52(m_ResultDevice).Copy
                DeviceData52.DeviceDataB02 = DataConvertV62.UnityToUnity.V62toV52.CConvertDevice.DataDataToV52(m_ResultDevice.DeviceDataB02, m_AppOption, m_ResultDevice.IsMonoMachine).Copy
                DeviceData52.DeviceDataB02.Address.AbbrCollection = DataConvertV62.UnityToUnity.V62toV52.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                m_DeviceDataList(7) = DeviceData52
                ' L04_L05_GBN
                Dim DeviceData51 As DataObjectV51.CDevice = New DataObjectV51.CDevice
                DeviceData51 = DataConvertV62.UnityToUnity.V62toV51.CConvertDevice.DeviceToV51(m_ResultDevice).Copy
                DeviceData51.DeviceDataB02 = DataConvertV62.UnityToUnity.V62toV51.CConvertDevice.DataDataToV51(m_ResultDevice.DeviceDataB02, m_AppOption, m_ResultDevice.IsMonoMachine).Copy
                DeviceData51.DeviceDataB02.Address.AbbrCollection = DataConvertV62.UnityToUnity.V62toV51.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                m_DeviceDataList(8) = DeviceData51
                'L04系_L04GR
                Dim DeviceData5 As DataObjectV50.CDevice = New DataObjectV50.CDevice
                DeviceData5 = DataConvertV62.UnityToUnity.V62toV50.CConvertDevice.DeviceToV50(m_ResultDevice).Copy
                DeviceData5.DeviceDataB02 = DataConvertV62.UnityToUnity.V62toV50.CConvertDevice.DataDataToV50(m_ResultDevice.DeviceDataB02, m_AppOption, m_ResultDevice.IsMonoMachine).Copy
                DeviceData5.DeviceDataB02.Address.AbbrCollection = DataConvertV62.UnityToUnity.V62toV50.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                m_DeviceDataList(9) = DeviceData5
                                ' S01.2.2p1系_S02系
                Dim DeviceData4p1 As DataObjectV512s.CDevice = New DataObjectV512s.CDevice

                ' From this entry on, the DataData conversions take no IsMonoMachine argument,
                ' unlike entries 1 to 9.
                DeviceData4p1 = DataConvertV62.UnityToUnity.V62toV512s.CConvertDevice.Devicetov512s(m_ResultDevice).Copy
                DeviceData4p1.DeviceDataB02 = DataConvertV62.UnityToUnity.V62toV512s.CConvertDevice.DataDatatov512s(m_ResultDevice.DeviceDataB02, m_AppOption).Copy
                DeviceData4p1.DeviceDataB02.Address.AbbrCollection = DataConvertV62.UnityToUnity.V62toV512s.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                m_DeviceDataList(10) = DeviceData4p1
                ' S01.2.1、外字拡張2系
                Dim DeviceData4p01 As DataObjectV511s.CDevice = New DataObjectV511s.CDevice

                DeviceData4p01 = DataConvertV62.UnityToUnity.V62toV511s.CConvertDevice.Devicetov511s(m_ResultDevice).Copy
                DeviceData4p01.DeviceDataB02 = DataConvertV62.UnityToUnity.V62toV511s.CConvertDevice.DataDatatov511s(m_ResultDevice.DeviceDataB02, m_AppOption).Copy
                DeviceData4p01.DeviceDataB02.Address.AbbrCollection = DataConvertV62.UnityToUnity.V62toV511s.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                m_DeviceDataList(11) = DeviceData4p01

                ' 2.2.2GA「ハードスキャナー追加」～外字拡張
                Dim DeviceData422A As DataObjectV422.CDevice = New DataObjectV422.CDevice
                DeviceData422A = DataConvertV62.UnityToUnity.V62toV422.CConvertDevice.DeviceToV422(m_ResultDevice).Copy
                DeviceData422A.DeviceDataB02 = DataConvertV62.UnityToUnity.V62toV422.CConvertDevice.DataDataToV422(m_ResultDevice.DeviceDataB02, m_AppOption).Copy
                DeviceData422A.DeviceDataB02.Address.AbbrCollection = DataConvertV62.UnityToUnity.V62toV422.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                m_DeviceDataList(12) = DeviceData422A
                ' 4.2.0_4.2.1
                Dim DeviceData421 As DataObjectV421.CDevice = New DataObjectV421.CDevice
                DeviceData421 = DataConvertV62.UnityToUnity.V62toV421.CConvertDevice.DeviceToV421(m_ResultDevice).Copy
                DeviceData421.DeviceDataB02 = DataConvertV62.UnityToUnity.V62toV421.CConvertDevice.DataDataToV421(m_ResultDevice.DeviceDataB02, m_AppOption).Copy
                DeviceData421.DeviceDataB02.Address.AbbrCollection = DataConvertV62.UnityToUnity.V62toV421.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                m_DeviceDataList(13) = DeviceData421
                ' 2.2.1CモードGBC_4.0.0系
                Dim DeviceData42 As DataObjectV42.CDevice = New DataObjectV42.CDevice
                DeviceData42 = DataConvertV62.UnityToUnity.V62toV42.CConvertDevice.DeviceToV42(m_ResultDevice).Copy
                DeviceData42.DeviceDataB02 = DataConvertV62.UnityToUnity.V62toV42.CConvertDevice.DataDataToV42(m_ResultDevice.DeviceDataB02, m_AppOption).Copy
                DeviceData42.DeviceDataB02.Address.AbbrCollection = DataConvertV62.UnityToUnity.V62toV42.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                m_DeviceDataList(14) = DeviceData42
                ' 2.2.1のFI開発途中_2.2.1Cモード ACC
                Dim DeviceData41 As DataObjectV41.CDevice = New DataObjectV41.CDevice
                DeviceData41 = DataConvertV62.UnityToUnity.V62toV41.CConvertDevice.DeviceToV41(m_ResultDevice).Copy
                DeviceData41.DeviceDataB02 = DataConvertV62.UnityToUnity.V62toV41.CConvertDevice.DataDataToV41(m_ResultDevice.DeviceDataB02, m_AppOption).Copy
                DeviceData41.DeviceDataB02.Address.AbbrCollection = DataConvertV62.UnityToUnity.V62toV41.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                m_DeviceDataList(15) = DeviceData41

                '3.4.5_3.4.5minus
                Dim DeviceData345 As DataObjectV345.CDevice = New DataObjectV345.CDevice
                DeviceData345 = DataConvertV62.UnityToUnity.V62toV345.CConvertDevice.DeviceToV345(m_ResultDevice).Copy
                DeviceData345.DeviceDataB02 = DataConvertV62.UnityToUnity.V62toV345.CConvertDevice.DataDataToV345(m_ResultDevice.DeviceDataB02, m_AppOption).Copy
                DeviceData345.DeviceDataB02.Address.AbbrCollection = DataConvertV62.UnityToUnity.V62toV345.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                m_DeviceDataList(16) = DeviceData345

                '4.0.1系
                Dim DeviceData401 As DataObjectV401.CDevice = New DataObjectV401.CDevice
                DeviceData401 = DataConvertV62.UnityToUnity.V62toV401.CConvertDevice.DeviceToV401(m_ResultDevice).Copy
                DeviceData401.DeviceDataB02 = DataConvertV62.UnityToUnity.V62toV401.CConvertDevice.DataDataToV401(m_ResultDevice.DeviceDataB02, m_AppOption).Copy
                DeviceData401.DeviceDataB02.Address.AbbrCollection = DataConvertV62.UnityToUnity.V62toV401.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                m_DeviceDataList(17) = DeviceData401

                ' 4.0.0系
                Dim DeviceData34 As DataObjectV34.CDevice = New DataObjectV34.CDevice
                DeviceData34 = DataConvertV62.UnityToUnity.V62toV34.CConvertDevice.DeviceToV34(m_ResultDevice).Copy
                DeviceData34.DeviceDataB02 = DataConvertV62.UnityToUnity.V62toV34.CConvertDevice.DataDataToV34(m_ResultDevice.DeviceDataB02, m_AppOption).Copy
                DeviceData34.DeviceDataB02.Address.AbbrCollection = DataConvertV62.UnityToUnity.V62toV34.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                m_DeviceDataList(18) = DeviceData34

                '3.2.2系
                Dim DeviceData322 As DataObjectV322.CDevice = New DataObjectV322.CDevice
                DeviceData322 = DataConvertV62.UnityToUnity.V62toV322.CConvertDevice.DeviceToV322(m_ResultDevice).Copy
                DeviceData322.DeviceDataB02 = DataConvertV62.UnityToUnity.V62toV322.CConvertDevice.DataDataToV322(m_ResultDevice.DeviceDataB02, m_AppOption).Copy
                DeviceData322.DeviceDataB02.Address.AbbrCollection = DataConvertV62.UnityToUnity.V62toV322.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                m_DeviceDataList(19) = DeviceData322
                ' 1.2.0系
                Dim DeviceData30 As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice = New DRADEVIO.bt.psa.v3.DataObjectV30.CDevice
                ' V23 is converted from V30 and V20 from V23, not from m_ResultDevice: entry 20
                ' must be built before 21, and 21 before 22.
                DeviceData30 = DataConvertV62.UnityToUnity.V62toV30.CConvertDevice.DeviceToV30(m_ResultDevice).Copy
                DeviceData30.DeviceDataB02 = DataConvertV62.UnityToUnity.V62toV30.CConvertDevice.DataDataToV30(m_ResultDevice.DeviceDataB02, m_AppOption).Copy
                DeviceData30.DeviceDataB02.Address.AbbrCollection = DataConvertV62.UnityToUnity.V62toV30.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                m_DeviceDataList(20) = DeviceData30

                ' 1.2.0β～iU3070(PPCの認証パネル)系
                Dim DeviceData23 As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice = New DRADEVIO.bt.psa.v2.DataObjectV23.CDevice
                ' Entry 21 has no separate AbbrCollection step; both parts are converted from
                ' DeviceData30.
                DeviceData23 = DataConvertV62.UnityToUnity.V30toV23.CConvertDevice.DeviceToV23(DeviceData30).Copy
                DeviceData23.DeviceDataB02 = DataConvertV62.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(DeviceData30.DeviceDataB02).Copy
                m_DeviceDataList(21) = DeviceData23

                ' 1.0系_bizhub_L05まで
                Dim DeviceData2 As DRADEVIO.bt.psa.v2.DataObject.CDevice = New DRADEVIO.bt.psa.v2.DataObject.CDevice
                ' Entry 22 uses a conversion from the DataConvertV23 library, with DeviceData23 as
                ' its input, and like entry 21 has no AbbrCollection step.
                DeviceData2 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DeviceToV20(DeviceData23).Copy
                DeviceData2.DeviceDataB02 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(DeviceData23.DeviceDataB02).Copy
                m_DeviceDataList(22) = DeviceData2
                '***************************************************
            End If
            ' A call made before Execute has run converts the constructor-time Nothing in
            ' m_ResultDevice and throws on the first Copy.
            Return m_DeviceDataList
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v2.DataObject.IDevice())
            ' Setting Nothing makes the next Get rebuild all 23 entries from the current
            ' m_ResultDevice.
            m_DeviceDataList = Value
        End Set
    End Property

    ''' <summary>デバイスデータリストから機種名に該当するデータを返答する</summary>
    ''' <param name="key">取得したいデバイスデータの型の文字列(ClassNameと一致している必要がある)</param>
    ''' <returns>該当する型のデバイスデータオブジェクト</returns>
    ''' <remarks></remarks>
    Public Function GetDevice(ByVal key As String) As DRADEVIO.bt.psa.v2.DataObject.IDevice Implements DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.GetDevice
        ' This loops over the field, not the property, so the list must first be built by a Get of
        ' DeviceDataList; if the field is still Nothing, the For Each throws. Keys are compared
        ' with Equals, which is case-sensitive for strings.
        For Each devdata As DRADEVIO.bt.psa.v2.DataObject.IDevice In m_DeviceDataList
            If devdata.Key().Equals(key) Then
                Return devdata
            End If
        Next
        ' Nothing is returned when no entry's Key matches. When several entries match, the one
        ' with the lowest index is returned.
        Return Nothing
    End Function

    ''' <summary>ユーザーが処理進捗状況を確認するたびにその旨を通知する</summary>
    ''' <remarks></remarks>
    Public Event NextProgress As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.NextProgressEventHandler Implements DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.NextProgress

    ''' <summary>プログレスの表示及び入力を制御</summary>
    ''' <remarks></remarks>
    Public Event PauseProgress As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.PauseProgressEventHandler Implements IExecutableTask.PauseProgress
    '-----------------------------------------------------------------------
#End Region

End Class
End Namespace
