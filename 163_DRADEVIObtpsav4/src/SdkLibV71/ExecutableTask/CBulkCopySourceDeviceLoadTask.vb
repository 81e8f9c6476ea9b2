' Loads one device's settings for a bulk registration from the PC, either from the local data file
' or by talking to the device, and then offers the result in many older data formats. Execute
' first reads the local file through CLocalFileConctol. Unless the management info marks
' local-file management, it uses the load configuration to decide whether LoadDeviceInfo must
' connect, confirm SSL, log in and run the Get calls that fill m_targetDevice. The parts that were
' loaded are copied into m_ResultDevice, which is then written back to the local file. Parent must
' be set before Execute, because every dialog disables it through progressSuspend. Device,
' DeviceDataList and GetDevice read m_ResultDevice afterwards, and GetDevice needs DeviceDataList
' to have been read first.
Imports System.Runtime.Serialization.Formatters.Binary
Imports DRADEVIO.bt.psa.v4.SdkLibV71.Gui.FCommunicationSetting
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.RegisterManagement
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.SdkLibV71.Gui

Namespace SdkLibV71.ExecutableTask
''' <summary>
''' MFDデータをPCから一括登録する場合に、デバイスデータを読み込む実処理を管理するクラス。
''' </summary>
''' <history>
''' 2013.08.28 PSA0019-321 外部設定ファイル(name.config,logsetting.xml)を適用しないよう修正　SDK MSP
''' </history>
Public Class CBulkCopySourceDeviceLoadTask : Inherits ComSequence.CSdkSequence : Implements IExecutableTask
    '-- 2013.08.28
    Private m_AppOption As AppOption.CAppOption

    ' 進捗率イベント
    Public Event OnProgress(ByVal percentage As Integer)

    ' MSP→ICS
    ' 20140715 上書き対象のデバイスごとに以下の注釈を解除する
#Const BUILD_SOURCE_DEVICE_OVERWRITE_DEFAULT = True
    ' 20140715 上書き対象のデバイスごとに以下の注釈を解除する
    ' 結果データ
    Private m_ResultDevice As v4.DataObjectV71.CDevice

    ''' <summary>
    ''' Key passed unchanged to both LoadLocalFile and WriteToLocalFile, so the file read at the
    ''' start and the file written after a successful device load use the same key.
    ''' </summary>
    Private m_CryptoKey As String

    ' デバイスデータ読み込み結果
    Private m_ExecuteResult As Boolean

    ' UIコンポーネント
    Private m_Parent As System.Windows.Forms.Form

    ''' <summary>
    ''' インスタンスを生成する
    ''' </summary>
    ''' <param name="_LogFolder"></param>
    ''' <param name="logFileName"></param>
    ''' <param name="_DataFolder"></param>
    ''' <remarks>
    ''' 2013.08.28 PSA0019-321 外部設定ファイルを参照しないよう修正　SDK MSP
    ''' </remarks>
    Public Sub New(ByVal _LogFolder As String, ByVal logFileName As String, ByVal _DataFolder As String, ByVal _CryptoKey As String)
        ' 2013.08.28
        MyBase.New(_LogFolder, _DataFolder)
        ' Kept only in this field; the base constructor does not receive it.
        m_CryptoKey = _CryptoKey

        ' Any logger left open by the base constructor is closed and dropped before the
        ' replacement is created, so only the logger for the caller's file name stays open.
        If Not (Me.myLogger Is Nothing) Then
            Me.myLogger.Close()
            Me.myLogger = Nothing
        End If

        ' 2013.08.28
        m_LogFileName = logFileName
        ' The logger writes to the base class log folder under the given file name, and
        ' LogFileName reports that same name to the progress screen.
        Me.myLogger = New Logger.CFileLogger(m_LogFolder, m_LogFileName)
        ' 2013.08.28
        m_AppOption = AppOption.CAppOption.CreateInstance(Gui.Utility.CConst.APPOPTION_FILE_NAME)
    End Sub
    ''' <summary>
    ''' デバイスのデータを読み込む
    ''' </summary>
    ''' <remarks>
    ''' オリジナルを設けました。
    ''' 
    ''' 2014.10.01 PSA0019-624 PCからの一括登録と一括上書きを行った際のエラー分類について　SDK MSP
    ''' </remarks>
    Public Sub Execute() Implements IExecutableTask.Execute
        ' The whole body is wrapped so that no exception escapes to the caller. m_ExecuteResult
        ' keeps whatever it last held, which is False unless a branch below set it, and TaskEnd is
        ' raised from Finally on every path.
        Try
            ' Lets pending window messages run before the long work starts, so the progress
            ' display can paint.
            Application.DoEvents()
            ' The first progress step. LoadDeviceInfo continues the sequence with 20, 30, 50, 80,
            ' 90 and 100.
            RaiseEvent NextProgress(10)

            ' MSP→ICS
            ' 20140715 上書き対象のデバイスごとに以下の注釈を解除する
#If BUILD_SOURCE_DEVICE_OVERWRITE_DEFAULT Then
            ' 20140715 上書き対象のデバイスごとに以下の注釈を解除する

            ' MSP起動に必要なので、継ぎ足し
            ' ローカルデータの読み込み
            m_targetDevice = ComSequence.CLocalFileConctol.LoadLocalFile(m_DataFolder, m_DeviceManagementInfo, m_CryptoKey)

            ' MSP起動に必要なので、継ぎ足し
            ' sysobjectidをセット
            If m_targetDevice IsNot Nothing Then m_targetDevice.SysObjectId = m_DeviceManagementInfo.SysObjectId

            ' The constant defined above is True, so this branch is compiled. With local-file
            ' management the device is never contacted, and the result is exactly what the local
            ' file held.
            If m_DeviceManagementInfo.IsLocalFileManagement Then
                If m_targetDevice Is Nothing Then
                    ' ローカルファイルが無い
                    m_ExecuteResult = False
                Else
                    ' True only when LoadLocalFile returned an object. A missing file sets False
                    ' in the branch above.
                    m_ExecuteResult = True
                End If

                ' When no local file was found, m_targetDevice is Nothing here, so this call
                ' throws. The Catch below then ends the run with m_ExecuteResult False and skips
                ' the authentication check, and TaskEnd is still raised.
                m_ResultDevice = m_targetDevice.Copy()
            Else
#End If
            ' 20140715 上書き対象のデバイスごとに以下の注釈を入れる
            ' エラーのインスタンスをクリア
            If m_targetDevice Is Nothing Then
                ' When no local file exists, an empty device object is created so that the Copy
                ' below and the later field reads have something to work on.
                m_targetDevice = New DRADEVIO.bt.psa.v4.DataObjectV71.CDevice
            End If
            ' The result starts as a copy of the local data. Only the functions actually loaded
            ' from the device are overwritten below, so a function set not to load keeps its local
            ' value.
            m_ResultDevice = m_targetDevice.Copy()
            ' Cleared before any device work, so an error state from an earlier use of this
            ' instance does not survive into this run.
            Me.m_LastError = ESDKLIBERROR.NO_ERROR

            ' 通信設定が装置から取得ならば
            If isLoadFromDevice(m_DeviceManagementInfo) Then

                ' LoadDeviceInfo fills m_targetDevice, sets LastError and m_ErrorCode, and returns
                ' whether the whole sequence succeeded. Its return value becomes the task result
                ' directly.
                m_ExecuteResult = LoadDeviceInfo()

                ' 結果をセット
                If m_ExecuteResult Then
                    ' 管理者設定
                    m_ResultDevice.DeviceDataB02.DeviceAdminSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy()
                    ' 認証
                    If isLoadFromDevice(m_DeviceManagementInfo, CEnumDefine.EFunction.AUTHENTICATION) Then
                        ' Authentication is copied only when that function is set to load from the
                        ' device. Otherwise the local copy taken earlier stays in place.
                        m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy()
                    End If
                    ' アドレス帳
                    If isLoadFromDevice(m_DeviceManagementInfo, CEnumDefine.EFunction.ADDRESSBOOK) Then
                        ' The address book and the permanent scan setting are copied as a pair.
                        ' Both are replaced only when the address book was loaded.
                        m_ResultDevice.DeviceDataB02.Address = m_targetDevice.DeviceDataB02.Address.Copy()
                        'A3のスキャン値もコピーし結果
                        m_ResultDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.Copy()
                    End If
                    ' DeviceData receives a copy of the loaded device's DeviceDataB02, not of the
                    ' merged m_ResultDevice.DeviceDataB02 built above.
                    m_ResultDevice.DeviceData = m_targetDevice.DeviceDataB02.Copy()
                    ' The merged result is persisted only after a successful device load. A failed
                    ' or cancelled load leaves the local file untouched.
                    ComSequence.CLocalFileConctol.WriteToLocalFile(m_ResultDevice, m_DeviceManagementInfo, m_DataFolder, m_CryptoKey)
                End If
            Else
                ' 初期ロード中ボタンは常時有効　SDK MSP
                m_ExecuteResult = True
            End If

#If BUILD_SOURCE_DEVICE_OVERWRITE_DEFAULT Then

            End If
#End If

            ' シンプル認証設定が「なし」であればエラー
            If m_DeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.AUTHENTICATION).DoLoad Then
                ' This check runs after both the local-file path and the device path. It can turn
                ' a result that was True into False, for example when a local file is present but
                ' holds simple authentication set to None.
                If m_ResultDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple.None OrElse _
                    m_ResultDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple.None Then
                    ' The reason is stored on the shared DeviceManagementInfo object as
                    ' FaultStatus, so the caller can tell an authentication-data failure apart
                    ' from a communication failure.
                    m_ExecuteResult = False
                    '2012 7.18
                    m_DeviceManagementInfo.FaultStatus = CDeviceManagementInfo.EFaultStatus.AuthDataError
                ElseIf m_ResultDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                    ' このプラグインではサーバー連携を行う認証方式には対応していません。
                    m_ExecuteResult = False
                    ' A server-type authentication mode also fails the task here. In
                    ' LoadDeviceInfo the same condition only sets LastError and lets loading
                    ' continue.
                    m_DeviceManagementInfo.FaultStatus = CDeviceManagementInfo.EFaultStatus.AuthServerError
                End If
            End If


        Catch ex As Exception
        Finally
            ' Raised on every path, including exceptions swallowed by the empty Catch, so a
            ' listener waiting for the end is always released.
            RaiseEvent TaskEnd()
        End Try
    End Sub

    ' MSP→ICS
    ''' <summary>
    ''' デバイスから情報を読み込む
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' 2014.10.01 PSA0019-624 PCからの一括登録と一括上書きを行った際のエラー分類について　SDK MSP
    ''' </history>
    Public Function LoadDeviceInfo() As Boolean

        ' Both error values are reset at entry so that the mapping in the Finally block reflects
        ' only this call.
        Me.LastError = ESDKLIBERROR.NO_ERROR
        ' Zero is the value written here when resetting the SDK error.
        Me.LastSdkError = 0
        ' 2013.01.31
        ' エラーのインスタンスをクリア
        If m_targetDevice Is Nothing Then
            ' Guarantees a target object for the Get methods and for the certificate fields read
            ' by the SSL warning dialog below.
            m_targetDevice = New DRADEVIO.bt.psa.v4.DataObjectV71.CDevice
        End If

        Dim loadconfigprinter As DeviceManagement.CLoadConfig
        Dim loadconfigaddress As DeviceManagement.CLoadConfig
        Dim commForm As FCommunicationSetting
        ' OpenApiに情報を引き渡し
        RaiseEvent NextProgress(20)
        ' Every Return inside this Try passes through the Finally block. That block maps LastError
        ' to m_ErrorCode, logs out, waits and closes the logger.
        Try
            'connect
            If Not Me.Connect(m_DeviceManagementInfo) Then
                '-----修正　接続エラーで通信設定が表示されていなかった　SDK MSP
                Call GetLastOpenApiError()
                ' Only a password mismatch opens the communication settings dialog for a second
                ' connect. Other connect failures stop here and are reported as CONNECT.
                If LastOapError_ErrorDetails.Equals(ComSequence.COapError.PasswordMismatch) Then
                    ' Only a password mismatch reaches this point. The dialog is given the current
                    ' management info and returns the edited settings.
                    commForm = New Gui.FCommunicationSetting
                    commForm.DeviceManagementInfoData = m_DeviceManagementInfo
                    ' The progress display is paused and the parent form disabled while the modal
                    ' dialog is open. Each exit below must call progressResume.
                    Call progressSuspend()
                    ' Cancel aborts with USER_CANCEL. Any other dialog result goes on to a second
                    ' connect with the edited settings.
                    If commForm.ShowDialog(m_Parent) = DialogResult.Cancel Then
                        Call progressResume()
                        Me.LastError = ESDKLIBERROR.USER_CANCEL
                        Return False
                    End If
                    Call progressResume()
                    ' Replaces the task's management info with the object taken back from the
                    ' dialog, so later steps and the DeviceManagementInfo property use the edited
                    ' settings.
                    m_DeviceManagementInfo = commForm.DeviceManagementInfoData
                    ' Only one retry is made. A second failure is reported as CONNECT, whatever
                    ' its cause.
                    If Not Me.Connect(m_DeviceManagementInfo) Then
                        Me.LastError = ESDKLIBERROR.CONNECT
                        Return False
                    End If
                Else
                    ' Connect failures other than a password mismatch are reported as CONNECT
                    ' without showing any dialog.
                    Me.LastError = ESDKLIBERROR.CONNECT
                    Return False
                End If
            End If

            ' One of the two confirmation dialogs is always shown before login, because the ElseIf
            ' branch covers every case where SSLOn is False.
            If m_DeviceManagementInfo.OpenApiInfo.SSLOn Then
                ' Certificate warning dialog. Only a Yes answer lets loading go on.
                Dim frmSSLWarning As New FSSLWarning
                ' フォームの表示中にメインフォームを操作不能にする
                Call progressSuspend()

                frmSSLWarning.DeviceName = m_DeviceManagementInfo.RegisterName
                frmSSLWarning.DeviceIPAddress = m_DeviceManagementInfo.HostAddress
                frmSSLWarning.ModelName = m_DeviceManagementInfo.ModelName
                ' 不具合修正　グループ名をセット
                frmSSLWarning.GroupName = m_DeviceManagementInfo.GroupName
                ' 20120720
                frmSSLWarning.Issuer = Me.m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Issuer
                ' The certificate fields come from the target device object prepared above, so
                ' they show whatever that object holds at this point.
                frmSSLWarning.Subject = Me.m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Subject
                frmSSLWarning.Term = Me.m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Validity.GetTerm()
                ' End 20120720
                If frmSSLWarning.ShowDialog(m_Parent) = DialogResult.Yes Then
                    ' The confirmation is recorded in OpenApiInfo on the management info, which is
                    ' the object the caller reads back.
                    m_DeviceManagementInfo.OpenApiInfo.ConfirmedSsl = True
                Else
                    ' The parent form is re-enabled before returning, so a cancel does not leave
                    ' the main window locked.
                    Call progressResume()
                    ' n802　SSl確認キャンセルで処理中止
                    Me.LastError = ESDKLIBERROR.USER_CANCEL
                    Return False
                End If
                ' The dialog is disposed only on the Yes path. The cancel path returns before
                ' reaching this line.
                frmSSLWarning.Dispose()
                frmSSLWarning = Nothing
                ' フォームの表示終了後にメインフォームを操作可能にする
                Call progressResume()

            ElseIf Not m_DeviceManagementInfo.OpenApiInfo.SSLOn Then

                ' フォームの表示中にメインフォームを操作不能にする
                Call progressSuspend()

                ' Dialog shown when SSL is off. Any result other than OK, including closing the
                ' window, cancels the load.
                Dim frm As New FSSLNone
                frm.RegisterName = m_DeviceManagementInfo.RegisterName
                frm.IpAddress = m_DeviceManagementInfo.HostAddress
                frm.GroupName = m_DeviceManagementInfo.GroupName
                frm.ModelName = m_DeviceManagementInfo.ModelName
                If frm.ShowDialog(m_Parent) <> DialogResult.OK Then
                    ' キャンセルされた場合処理を移行しない
                    Call progressResume()
                    Me.LastError = ESDKLIBERROR.USER_CANCEL
                    Return False
                End If

                ' フォームの表示終了後にメインフォームを操作可能にする
                Call progressResume()
            End If

            ' ログイン処理
            For i As Integer = 0 To 1
                ' At most two login attempts. For example, if the first attempt fails and the
                ' password dialog returns OK, the edited settings are tried again. If that second
                ' attempt succeeds the loop exits; if it fails the result is LOGIN.
                If Login() Then
                    ' ログイン成功時はぬける
                    Exit For
                Else
                    ' i = 1 means the second attempt has also failed, so no further dialog is
                    ' shown.
                    If i = 1 Then
                        ' 2度目は、エラーなのでぬける
                        Me.LastError = ESDKLIBERROR.LOGIN
                        Return False
                    End If
                    ' パワーアップパスワード画面表示・変更処理
                    Dim frm As New DRADEVIO.bt.psa.v4.SdkLibV71.Gui.AdminPasswordInputView
                    frm.DeviceManagementInfo = m_DeviceManagementInfo

                    ' フォームの表示中にメインフォームを操作不能にする
                    Call progressSuspend()
                    ' Cancel stops the whole load with USER_CANCEL. Any other result continues to
                    ' the second attempt.
                    If frm.ShowDialog(m_Parent) = DialogResult.Cancel Then
                        ' フォームの表示終了後にメインフォームを操作可能にする
                        Call progressResume()
                        Me.LastError = ESDKLIBERROR.USER_CANCEL
                        Return False
                    End If
                    ' The edited info replaces the task's object before the second Login call uses
                    ' it.
                    m_DeviceManagementInfo = frm.DeviceManagementInfo
                    ' フォームの表示終了後にメインフォームを操作可能にする
                    Call progressResume()
                    ' 画面表示されると0.591が取れず、Forループ初期値を1から0に変更　SDK MSP
                End If
            Next
            ' AFTER_LOGIN_WAIT is passed directly to Thread.Sleep, so it is a number of
            ' milliseconds. Zero skips the pause.
            If Me.AFTER_LOGIN_WAIT <> 0 Then
                System.Threading.Thread.Sleep(Me.AFTER_LOGIN_WAIT)
            End If
            ' 更新　SSLチェックボックスにチェックを設定に伴う修正1 SDK MSP
            ' サポートメッセージ取得をSSL警告ダイアログから遅らせた
            '[0.591]エラー画面表示要望         
            'サポートメッセージ取得処理
            GetSupportMessage()

            ' WSDLInfo取得
            GetWsdlInf()
            ' GetSupportMessage and GetWsdlInf above are called without checking their results.
            ' Scan settings are the first step whose failure ends the load.
            RaiseEvent NextProgress(30)
            ' A scan-setting failure returns with GETSCANSETTING, which the Finally block maps to
            ' OTHER.
            If Not GetDevicePermanentSetting_Scan() Then
                ' ここでの失敗は致命的
                Me.LastError = ESDKLIBERROR.GETSCANSETTING
                Return False
            End If

            ' 管理者設定取得
            If Not GetAdminDataCommon() Then
                ' ここでの失敗は致命的
                Return False
            End If

            ' 認証情報取得
            RaiseEvent NextProgress(50)
            ' The same test as isLoadFromDevice: authentication is read only when DoLoad is set
            ' and the option is ALWAYS.
            loadconfigprinter = Me.m_DeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.AUTHENTICATION)
            If loadconfigprinter.DoLoad AndAlso loadconfigprinter.LoadOption = CEnumDefine.ELoadOption.ALWAYS Then
                ' When GetAuthData fails, this method sets no LastError of its own, so the error
                ' code depends on what that call left behind.
                If Not GetAuthData() Then
                    Return False
                End If
                ' シンプル認証がなし
                If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = DataObjectV71.Device.UserAuth.CAuthSetting.EAuthModeSimple.None Then
                    ' A device without simple authentication (None) stops loading here.
                    Me.LastError = ESDKLIBERROR.CONFLICT_AUTHDATA
                    ' Simple authentication set to None ends the load. CONFLICT_AUTHDATA becomes
                    ' AUTHDATAERROR in the Finally block.
                    Return False
                End If
                ' サーバー認証がマスケード場合　なしにしてください。
                If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                    ' No Return follows this line, so loading continues. The nonzero LastError
                    ' still makes the Finally block set AUTHSERVER, even when the function returns
                    ' True.
                    Me.LastError = ESDKLIBERROR.CONFLICT_AUTHSERVER
                End If
            End If

            ' アドレス取得
            RaiseEvent NextProgress(80)
            ' The address book follows the same DoLoad-and-ALWAYS rule as authentication.
            loadconfigaddress = Me.m_DeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.ADDRESSBOOK)
            If loadconfigaddress.DoLoad AndAlso loadconfigaddress.LoadOption = CEnumDefine.ELoadOption.ALWAYS Then
                ' An address book failure ends the load without the method setting LastError
                ' itself.
                If Not GetAddressData() Then
                    ' ここでの失敗は致命的
                    Return False
                End If
            End If

            ' ボックス運用:定形FAX情報を取得するLoop処理
            RaiseEvent NextProgress(90)
            ' Box data is fetched when either the address book or authentication is a load
            ' function, as judged by IsLoadFunction.
            If (m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.ADDRESSBOOK) OrElse m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.AUTHENTICATION)) Then
                ' The user box maximum read from the loaded box configuration is passed as the
                ' count. If Convert.ToInt32 throws on that value, the Catch below records OTHER.
                If Not GetBoxData(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) Then
                    Return False
                End If
            End If
            ' Success. The Finally block still runs afterwards, raising 100 percent and logging
            ' out.
            Return True
        Catch ex As Exception
            ' After an exception the function returns Boolean's default value, False. The Finally
            ' block may replace OTHER with a more specific code when LastError is set.
            m_ErrorCode = IExecutableTask.EErrorCode.OTHER
        Finally
            ' ボックスdb管理は廃止したため不要となった
            Try
                ' 100 percent is raised on every exit, whether the load succeeded, was cancelled
                ' or failed.
                RaiseEvent NextProgress(100)
                ' 2013.01.31
                '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                If Me.LastError <> ESDKLIBERROR.NO_ERROR Then
                    '-----v2.50変更　エラー名付加機能追加 SDK MSP
                    Call GetLastOpenApiError()
                    ' Maps the SDK error to the task error code. For example, USER_CANCEL becomes
                    ' CANCEL, while GETSCANSETTING and any other unlisted value become OTHER.
                    Select Case Me.LastError
                        Case ESDKLIBERROR.CONFLICT_AUTHDATA
                            ' 2014.10.01 PSA0019-624 Start
                            m_ErrorCode = IExecutableTask.EErrorCode.AUTHDATAERROR
                        Case ESDKLIBERROR.CONFLICT_AUTHSERVER
                            m_ErrorCode = IExecutableTask.EErrorCode.AUTHSERVER
                        Case ESDKLIBERROR.USER_CANCEL
                            m_ErrorCode = IExecutableTask.EErrorCode.CANCEL
                        Case ESDKLIBERROR.CONNECT
                            ' 2014.10.01 PSA0019-624 End
                            m_ErrorCode = IExecutableTask.EErrorCode.CONNECT
                        Case ESDKLIBERROR.LOGIN
                            ' 2014.10.01 PSA0019-624 End
                            m_ErrorCode = IExecutableTask.EErrorCode.LOGIN
                        Case Else
                            ' 2014.10.01 PSA0019-624 End
                            m_ErrorCode = IExecutableTask.EErrorCode.OTHER
                    End Select
                End If

                '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                If AFTER_LOGIN_WAIT <> 0 Then
                    ' The pause is applied both before and after logout whenever AFTER_LOGIN_WAIT
                    ' is nonzero.
                    System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                End If


                ' Logoutして通信を行わないようにする
                Call Logout()
                ' Logout runs on every path, including failures that happen before any login was
                ' made.
                If AFTER_LOGIN_WAIT <> 0 Then
                    System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                End If
                ' Closing the logger can throw. That is caught here so that the function's result
                ' is kept.
                Try
                    ' logger
                    If Not (Me.myLogger Is Nothing) Then
                        ' Nothing in this class reopens the logger after this close.
                        Me.myLogger.Close()
                    End If
                Catch ex As Exception
                End Try
            Catch ex As Exception
            End Try
        End Try

    End Function

    ''' <summary>
    ''' ひとつ上の機種のデータに変換して返す
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' 2013.12.03 PSA0019-627 PCからの一括登録を行った場合、IDセットアップからログインができない　MSP対応
    ''' </history>
    Public Property Device() As v2.DataObject.CDevice Implements IExecutableTask.Device
        Get
            ' 2013.12.03 PSA0019-627 Start
            Device = v4.DataConvertV71.UnityToUnity.V71toV20.CConvertDevice.DeviceToV20(m_ResultDevice)
            ' Each read of Device builds a new V20 object from m_ResultDevice. DeviceDataB02 is
            ' then replaced with the converter's output, which also uses the app option read in
            ' the constructor. The setter ignores its value.
            Device.DeviceDataB02 = v4.DataConvertV71.UnityToUnity.V71toV20.CConvertDevice.DataDataToV20(m_ResultDevice.DeviceDataB02, Me.m_AppOption)

            ' 2013.12.03 PSA0019-627 End
        End Get
        ' 値の更新は不要なので定義のみ
        Set(ByVal Value As v2.DataObject.CDevice)
        End Set
    End Property

    ''' <summary>
    ''' Meaningful only after Execute has returned. It holds False until one of Execute's branches
    ''' sets it.
    ''' </summary>
    Public ReadOnly Property ExecuteResult() As Boolean Implements IExecutableTask.ExecuteResult
        Get
            ' The value reflects the final checks in Execute, which can override a successful
            ' LoadDeviceInfo.
            Return m_ExecuteResult
        End Get
    End Property

    ''' <summary>
    ''' Must be set before Execute: progressSuspend and progressResume toggle m_Parent.Enabled, and
    ''' every dialog uses it as its owner.
    ''' </summary>
    Public Property Parent() As System.Windows.Forms.Form Implements IExecutableTask.Parent
        Get
            Return m_Parent
        End Get
        Set(ByVal Value As System.Windows.Forms.Form)
            ' Stored as given. A reference to the same form is used for disabling, re-enabling and
            ' owning the dialogs.
            m_Parent = Value
        End Set
    End Property

    ''' <summary>
    ''' Raised once at the end of Execute from its Finally block.
    ''' </summary>
    Public Event TaskEnd() Implements IExecutableTask.TaskEnd

    ''' <summary>
    ''' After a run, this can return a different object from the one assigned, because the password
    ''' dialogs replace m_DeviceManagementInfo.
    ''' </summary>
    Public Property DeviceManagementInfo() As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo Implements IExecutableTask.DeviceManagementInfo
        Get
            Return m_DeviceManagementInfo
        End Get

        Set(ByVal value As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
            ' Assign before Execute: both the local file lookup and the load decisions read this
            ' object.
            m_DeviceManagementInfo = value
        End Set
    End Property

    ''' <summary>
    ''' 通信設定が装置から取得ならばtrue。そうでない場合false
    ''' </summary>
    ''' <param name="_DeviceManagementInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As DeviceManagement.CDeviceManagementInfo) As Boolean

        ' 管理者設定のロード設定と認証のロード設定の少なくとも片方が装置からの取得設定なら、通信が必要
        If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.ADMIN) Then
            ' Any one of the three functions loaded from the device is enough to require
            ' communication.
            Return True
        End If
        If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.AUTHENTICATION) Then
            Return True
        End If

        ' 起動時もここを通る
        If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.ADDRESSBOOK) Then
            Return True
        End If

        ' Example: ADMIN with DoLoad False, then AUTHENTICATION with DoLoad True and ALWAYS,
        ' returns True at the second test. If all three fail the test, no connection is made.
        Return False

    End Function

    ''' <summary>
    ''' Per-function test. Both DoLoad and the ALWAYS option are required, so DoLoad True with any
    ''' other option counts as not loading from the device.
    ''' </summary>
    Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As DeviceManagement.CDeviceManagementInfo, ByVal _Function As CEnumDefine.EFunction) As Boolean

        Dim loadconfigprinter As DeviceManagement.CLoadConfig
        loadconfigprinter = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)

        If loadconfigprinter.DoLoad AndAlso _
            loadconfigprinter.LoadOption = CEnumDefine.ELoadOption.ALWAYS Then

            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' The progress pause is raised before the parent is disabled. Every call must be followed by
    ''' progressResume on each exit path.
    ''' </summary>
    Private Sub progressSuspend()
        ' プログレスバー用
        RaiseEvent PauseProgress(False)
        m_Parent.Enabled = False
    End Sub
    ''' <summary>
    ''' Undoes progressSuspend in reverse order: the parent is enabled first, then the progress
    ''' display is resumed.
    ''' </summary>
    Private Sub progressResume()
        ' フォームの表示終了後にメインフォームを操作可能にする
        m_Parent.Enabled = True
        ' プログレスバー用
        RaiseEvent PauseProgress(True)
    End Sub

    ' SDK ▼1
    ''' <summary>
    ''' ログファイル名
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>
    ''' タスク終了時に格納します。プログレス画面からログを閲覧することができます。
    ''' </remarks>
    Public Property LogFileName() As String Implements IExecutableTask.LogFileName
        Get
            ' The name passed to the constructor, unless it was replaced through the setter.
            Return m_LogFileName
        End Get
        Set(ByVal Value As String)
            ' Changing the name does not reopen the logger, which keeps writing to the file chosen
            ' in the constructor.
            m_LogFileName = Value
        End Set
    End Property
    ''' <summary>
    ''' Backing field shared by the constructor, the logger creation and the LogFileName property.
    ''' </summary>
    Private m_LogFileName As String

    ''' <summary>
    ''' Set by LoadDeviceInfo from LastError. It stays at its default when no device load took
    ''' place.
    ''' </summary>
    Public Property ErrorCode() As IExecutableTask.EErrorCode Implements IExecutableTask.ErrorCode
        Get
            Return m_ErrorCode
        End Get
        Set(ByVal value As IExecutableTask.EErrorCode)
            ' The caller may overwrite the value. LoadDeviceInfo overwrites it again on its next
            ' failure.
            m_ErrorCode = value
        End Set
    End Property
    ''' <summary>
    ''' Written in LoadDeviceInfo's Catch and Finally blocks and read through ErrorCode.
    ''' </summary>
    Private m_ErrorCode As IExecutableTask.EErrorCode

    ' SDK  ▼2
    Private m_DeviceDataList As v2.DataObject.IDevice()
    ''' <summary>
    ''' 各バージョンのデータセットを返す
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>
    ''' APPGUIがイベントのログを書き込む際に使用されます。
    ''' </remarks>
    Public Property DeviceDataList() As v2.DataObject.IDevice() Implements IExecutableTask.DeviceDataList
        Get
            ' Built on the first read and cached after that, so changes to m_ResultDevice made
            ' later are not reflected. The setter can replace the cached array, and m_ResultDevice
            ' must exist before the first read.
            If m_DeviceDataList Is Nothing Then
                ' Bound 36 gives 37 slots, numbered 0 to 36. Slot 0 holds a copy of the V71 result
                ' and slots 1 to 36 hold older formats. The order is not strictly descending:
                ' V512s and V511s come after V50, V345 comes before V401, and V322 comes before
                ' V40.
                m_DeviceDataList = New v2.DataObject.IDevice(36) {}
                ' データ
                m_DeviceDataList(0) = m_ResultDevice.Copy()

                Dim s23Data As v2.DataObjectV23.CDevice
                Dim s20Data As v2.DataObject.CDevice

                Dim s30Data As v3.DataObjectV30.CDevice
                Dim s31Data As v3.DataObjectV31.CDevice
                Dim s322Data As v4.DataObjectV322.CDevice
                Dim s32Data As v3.DataObjectV32.CDevice
                Dim s345Data As v4.DataObjectV345.CDevice
                Dim s34Data As v4.DataObjectV34.CDevice
                Dim s401Data As v4.DataObjectV401.CDevice
                Dim s40Data As v4.DataObjectV40.CDevice
                Dim s41Data As v4.DataObjectV41.CDevice
                Dim s421Data As v4.DataObjectV421.CDevice
                Dim s422Data As v4.DataObjectV422.CDevice
                Dim s42Data As v4.DataObjectV42.CDevice
                Dim s5Data As v4.DataObjectV50.CDevice
                Dim s511Data As v4.DataObjectV511s.CDevice
                Dim s512Data As v4.DataObjectV512s.CDevice
                Dim s51Data As v4.DataObjectV51.CDevice
                Dim s521Data As v4.DataObjectV521.CDevice
                Dim s52Data As v4.DataObjectV52.CDevice
                Dim s53Data As v4.DataObjectV53.CDevice
                Dim s54Data As v4.DataObjectV54.CDevice
                Dim s55Data As v4.DataObjectV55.CDevice
                Dim s60Data As v4.DataObjectV60.CDevice
                Dim s61Data As v4.DataObjectV61.CDevice
                Dim s62Data As v4.DataObjectV62.CDevice
                Dim s63Data As v4.DataObjectV63.CDevice
                Dim s64Data As v4.DataObjectV64.CDevice
                Dim s65Data As v4.DataObjectV65.CDevice
                Dim s66Data As v4.DataObjectV66.CDevice
                Dim s66sData As v4.DataObjectV66s.CDevice
                Dim s67Data As v4.DataObjectV67.CDevice
                '-- 2013.08.28
                ' V70
                Dim new70Device As New v4.DataObjectV70.CDevice
                ' Each format from here to V322 follows the same three steps. The device object is
                ' converted, its DeviceDataB02 is replaced using the app option and IsMonoMachine,
                ' and the address book abbreviations are converted separately. The object created
                ' with New on the line above is replaced immediately.
                new70Device = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV70.CConvertDevice.DevicetoV70(m_ResultDevice).Copy

                new70Device.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV70.CConvertDevice.DataDatatoV70(m_ResultDevice.DeviceDataB02, Me.m_AppOption, m_ResultDevice.IsMonoMachine).Copy

                ' アドレス帳
                new70Device.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV70.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)

                ' Slot 1 holds the format closest to V71.
                m_DeviceDataList(1) = new70Device

                ' V613
                Dim new613Device As New v4.DataObjectV613.CDevice
                new613Device = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV613.CConvertDevice.DevicetoV613(m_ResultDevice).Copy

                new613Device.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV613.CConvertDevice.DataDatatoV613(m_ResultDevice.DeviceDataB02, Me.m_AppOption, m_ResultDevice.IsMonoMachine).Copy

                ' アドレス帳
                new613Device.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV613.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)

                ' Slot 2: V613, converted straight from the V71 result.
                m_DeviceDataList(2) = new613Device

                ' V612
                Dim new612Device As New v4.DataObjectV612.CDevice
                new612Device = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV612.CConvertDevice.DevicetoV612(m_ResultDevice).Copy

                new612Device.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV612.CConvertDevice.DataDatatoV612(m_ResultDevice.DeviceDataB02, Me.m_AppOption, m_ResultDevice.IsMonoMachine).Copy

                ' アドレス帳
                new612Device.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV612.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)

                ' Slot 3: V612.
                m_DeviceDataList(3) = new612Device

                ' V611
                Dim new611Device As New v4.DataObjectV611.CDevice
                new611Device = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV611.CConvertDevice.DevicetoV611(m_ResultDevice).Copy

                new611Device.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV611.CConvertDevice.DataDatatoV611(m_ResultDevice.DeviceDataB02, Me.m_AppOption, m_ResultDevice.IsMonoMachine).Copy

                ' アドレス帳
                new611Device.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV611.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)

                ' Slot 4: V611.
                m_DeviceDataList(4) = new611Device

                ' V67
                Dim new67Device As New v4.DataObjectV67.CDevice
                ' Every format from V70 down to V322 is converted directly from m_ResultDevice.
                ' Only V30, V23 and V20 are chained from the previous slot.
                new67Device = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV67.CConvertDevice.DevicetoV67(m_ResultDevice).Copy

                ' As with every other format, the data converter receives IsMonoMachine from the
                ' V71 device, not from the converted object.
                new67Device.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV67.CConvertDevice.DataDatatoV67(m_ResultDevice.DeviceDataB02, Me.m_AppOption, m_ResultDevice.IsMonoMachine).Copy

                ' アドレス帳
                new67Device.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV67.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)

                m_DeviceDataList(5) = new67Device

                'V66s
                Dim new66sDevice As New v4.DataObjectV66s.CDevice
                new66sDevice = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV66s.CConvertDevice.DevicetoV66s(m_ResultDevice).Copy

                new66sDevice.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV66s.CConvertDevice.DataDatatoV66s(m_ResultDevice.DeviceDataB02, Me.m_AppOption, m_ResultDevice.IsMonoMachine).Copy

                ' アドレス帳
                new66sDevice.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV66s.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)

                ' Slot 6 holds V66s and slot 7 holds V66.
                m_DeviceDataList(6) = new66sDevice
                'V66
                Dim new66Device As New v4.DataObjectV66.CDevice
                new66Device = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV66.CConvertDevice.DevicetoV66(m_ResultDevice).Copy

                new66Device.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV66.CConvertDevice.DataDatatoV66(m_ResultDevice.DeviceDataB02, Me.m_AppOption, m_ResultDevice.IsMonoMachine).Copy

                ' アドレス帳
                new66Device.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV66.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)

                m_DeviceDataList(7) = new66Device

                'V65
                Dim new65Device As New v4.DataObjectV65.CDevice
                new65Device = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV65.CConvertDevice.DevicetoV65(m_ResultDevice).Copy

                new65Device.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV65.CConvertDevice.DataDatatoV65(m_ResultDevice.DeviceDataB02, Me.m_AppOption, m_ResultDevice.IsMonoMachine).Copy

                ' アドレス帳
                new65Device.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV65.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)

                ' Slot 8: V65.
                m_DeviceDataList(8) = new65Device
                'V64
                Dim new64Device As New v4.DataObjectV64.CDevice
                new64Device = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV64.CConvertDevice.DevicetoV64(m_ResultDevice).Copy

                new64Device.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV64.CConvertDevice.DataDatatoV64(m_ResultDevice.DeviceDataB02, Me.m_AppOption, m_ResultDevice.IsMonoMachine).Copy

                ' アドレス帳
                new64Device.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV64.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)

                m_DeviceDataList(9) = new64Device
                'V63
                Dim new63Device As New v4.DataObjectV63.CDevice
                new63Device = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV63.CConvertDevice.DevicetoV63(m_ResultDevice).Copy

                new63Device.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV63.CConvertDevice.DataDatatoV63(m_ResultDevice.DeviceDataB02, Me.m_AppOption, m_ResultDevice.IsMonoMachine).Copy

                ' アドレス帳
                new63Device.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV63.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)

                ' Slot 10: V63. Slots 9 to 19 keep the same three-step pattern.
                m_DeviceDataList(10) = new63Device
                'V62
                Dim new62Device As New v4.DataObjectV62.CDevice
                new62Device = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV62.CConvertDevice.DevicetoV62(m_ResultDevice).Copy

                new62Device.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV62.CConvertDevice.DataDatatoV62(m_ResultDevice.DeviceDataB02, Me.m_AppOption, m_ResultDevice.IsMonoMachine).Copy

                ' アドレス帳
                new62Device.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV62.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)

                m_DeviceDataList(11) = new62Device
                'V61
                Dim new61Device As New v4.DataObjectV61.CDevice
                new61Device = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV61.CConvertDevice.DeviceToV61(m_ResultDevice).Copy

                new61Device.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV61.CConvertDevice.DataDataToV61(m_ResultDevice.DeviceDataB02, Me.m_AppOption, m_ResultDevice.IsMonoMachine).Copy

                ' アドレス帳
                new61Device.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV61.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)

                ' Slot 12: V61.
                m_DeviceDataList(12) = new61Device
                'V60
                Dim new60Device As New v4.DataObjectV60.CDevice
                new60Device = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV60.CConvertDevice.DeviceToV60(m_ResultDevice).Copy

                new60Device.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV60.CConvertDevice.DataDataToV60(m_ResultDevice.DeviceDataB02, Me.m_AppOption, m_ResultDevice.IsMonoMachine).Copy

                ' アドレス帳
                new60Device.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV60.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)

                m_DeviceDataList(13) = new60Device
                'V55
                Dim new55Device As New v4.DataObjectV55.CDevice
                new55Device = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV55.CConvertDevice.DeviceToV55(m_ResultDevice).Copy

                new55Device.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV55.CConvertDevice.DataDataToV55(m_ResultDevice.DeviceDataB02, Me.m_AppOption, m_ResultDevice.IsMonoMachine).Copy

                ' アドレス帳
                new55Device.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV55.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)

                ' Slot 14: V55.
                m_DeviceDataList(14) = new55Device
                ' V54
                Dim new54Device As New v4.DataObjectV54.CDevice
                new54Device = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV54.CConvertDevice.DeviceToV54(m_ResultDevice).Copy

                new54Device.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV54.CConvertDevice.DataDataToV54(m_ResultDevice.DeviceDataB02, Me.m_AppOption, m_ResultDevice.IsMonoMachine).Copy

                ' アドレス帳
                new54Device.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV54.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)

                m_DeviceDataList(15) = new54Device

                ' V53
                Dim new53Device As New v4.DataObjectV53.CDevice
                new53Device = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV53.CConvertDevice.DeviceToV53(m_ResultDevice).Copy

                new53Device.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV53.CConvertDevice.DataDataToV53(m_ResultDevice.DeviceDataB02, Me.m_AppOption, m_ResultDevice.IsMonoMachine).Copy

                ' アドレス帳
                new53Device.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV53.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)

                ' Slot 16: V53.
                m_DeviceDataList(16) = new53Device

                ' Ver5.2.1
                Dim s521Device As New v4.DataObjectV521.CDevice
                s521Device = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV521.CConvertDevice.DeviceToV521(m_ResultDevice).Copy

                s521Device.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV521.CConvertDevice.DataDataToV521(m_ResultDevice.DeviceDataB02, Me.m_AppOption, m_ResultDevice.IsMonoMachine).Copy

                ' アドレス帳
                s521Device.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV521.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)

                ' Slot 17 holds 5.2.1, placed before 5.2 in slot 18.
                m_DeviceDataList(17) = s521Device

                ' 5.2
                Dim s52Device As New v4.DataObjectV52.CDevice
                s52Device = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV52.CConvertDevice.DeviceToV52(m_ResultDevice).Copy

                s52Device.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV52.CConvertDevice.DataDataToV52(m_ResultDevice.DeviceDataB02, Me.m_AppOption, m_ResultDevice.IsMonoMachine).Copy

                ' アドレス帳
                s52Device.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV52.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)

                m_DeviceDataList(18) = s52Device

                ' 5.1
                Dim s51Device As New v4.DataObjectV51.CDevice
                s51Device = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV51.CConvertDevice.DeviceToV51(m_ResultDevice).Copy

                s51Device.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV51.CConvertDevice.DataDataToV51(m_ResultDevice.DeviceDataB02, Me.m_AppOption, m_ResultDevice.IsMonoMachine).Copy

                ' アドレス帳
                s51Device.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV51.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)

                ' Slot 19: V51.
                m_DeviceDataList(19) = s51Device

                ' V50は、ここ
                Dim new50Device As New v4.DataObjectV50.CDevice
                new50Device = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV50.CConvertDevice.DeviceToV50(m_ResultDevice).Copy

                new50Device.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV50.CConvertDevice.DataDataToV50(m_ResultDevice.DeviceDataB02, Me.m_AppOption, m_ResultDevice.IsMonoMachine).Copy

                ' アドレス帳
                new50Device.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV50.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)

                ' Slot 20: V50.
                m_DeviceDataList(20) = new50Device
                ' V5.1.2s
                Dim new512Device As New v4.DataObjectV512s.CDevice
                new512Device = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV512s.CConvertDevice.Devicetov512s(m_ResultDevice).Copy

                ' From V512s downward, the data converters take only the data and the app option,
                ' without IsMonoMachine.
                new512Device.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV512s.CConvertDevice.DataDatatov512s(m_ResultDevice.DeviceDataB02, Me.m_AppOption).Copy

                ' アドレス帳
                new512Device.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV512s.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)

                ' Slot 21: V512s, placed after V50.
                m_DeviceDataList(21) = new512Device
                ' V5.1.1s
                Dim new511Device As New v4.DataObjectV511s.CDevice
                new511Device = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV511s.CConvertDevice.Devicetov511s(m_ResultDevice).Copy

                new511Device.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV511s.CConvertDevice.DataDatatov511s(m_ResultDevice.DeviceDataB02, Me.m_AppOption).Copy

                ' アドレス帳
                new511Device.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV511s.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)

                ' Slot 22: V511s.
                m_DeviceDataList(22) = new511Device


                ' V4.2.2
                Dim dev422 As New v4.DataObjectV422.CDevice
                dev422 = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV422.CConvertDevice.DeviceToV422(m_ResultDevice).Copy
                dev422.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV422.CConvertDevice.DataDataToV422(m_ResultDevice.DeviceDataB02, Me.m_AppOption).Copy

                ' アドレス帳
                dev422.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV422.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)

                ' Slot 23: V422.
                m_DeviceDataList(23) = dev422

                Dim dev421 As New v4.DataObjectV421.CDevice
                dev421 = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV421.CConvertDevice.DeviceToV421(m_ResultDevice).Copy
                dev421.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV421.CConvertDevice.DataDataToV421(m_ResultDevice.DeviceDataB02, Me.m_AppOption).Copy

                ' アドレス帳
                dev421.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV421.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)

                ' Slot 24: V421.
                m_DeviceDataList(24) = dev421

                Dim dev42 As New v4.DataObjectV42.CDevice
                dev42 = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV42.CConvertDevice.DeviceToV42(m_ResultDevice).Copy
                dev42.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV42.CConvertDevice.DataDataToV42(m_ResultDevice.DeviceDataB02, Me.m_AppOption).Copy

                ' アドレス帳
                dev42.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV42.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)

                ' Slot 25: V42.
                m_DeviceDataList(25) = dev42


                Dim s41Device As New v4.DataObjectV41.CDevice
                s41Device = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV41.CConvertDevice.DeviceToV41(m_ResultDevice).Copy

                s41Device.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV41.CConvertDevice.DataDataToV41(m_ResultDevice.DeviceDataB02, Me.m_AppOption).Copy

                ' The V41 address book is converted from the V71 result, the same way as the other
                ' formats.
                s41Device.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV41.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)


                ' Slot 26: V41.
                m_DeviceDataList(26) = s41Device

                Dim s345Device As New v4.DataObjectV345.CDevice
                s345Device = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV345.CConvertDevice.DeviceToV345(m_ResultDevice).Copy

                s345Device.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV345.CConvertDevice.DataDataToV345(m_ResultDevice.DeviceDataB02, Me.m_AppOption).Copy

                ' アドレス帳
                s345Device.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV345.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)

                ' Slot 27: V345, placed ahead of V401.
                m_DeviceDataList(27) = s345Device

                Dim s401Device As New v4.DataObjectV401.CDevice
                s401Device = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV401.CConvertDevice.DeviceToV401(m_ResultDevice).Copy

                s401Device.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV401.CConvertDevice.DataDataToV401(m_ResultDevice.DeviceDataB02, Me.m_AppOption).Copy

                ' アドレス帳
                s401Device.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV401.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)

                ' Slot 28: V401.
                m_DeviceDataList(28) = s401Device

                ' v34
                Dim s34Device As New v4.DataObjectV34.CDevice
                s34Device = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV34.CConvertDevice.DeviceToV34(m_ResultDevice).Copy

                s34Device.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV34.CConvertDevice.DataDataToV34(m_ResultDevice.DeviceDataB02, Me.m_AppOption).Copy

                ' アドレス帳
                s34Device.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV34.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)

                ' Slot 29: V34. This object is the source for the chain that builds slots 31 to
                ' 33.
                m_DeviceDataList(29) = s34Device


                ' v3.2.2
                Dim s322Device As New v4.DataObjectV322.CDevice
                s322Device = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV322.CConvertDevice.DeviceToV322(m_ResultDevice).Copy

                s322Device.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV322.CConvertDevice.DataDataToV322(m_ResultDevice.DeviceDataB02, Me.m_AppOption).Copy

                ' アドレス帳
                s322Device.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV322.Address.CAbbr.Convert(m_ResultDevice.DeviceDataB02.Address.AbbrCollection)

                ' Slot 30: V322, the last format converted directly from the V71 result.
                m_DeviceDataList(30) = s322Device

                ' V40, V32 and V31 are chained from V34 (V34toV40, V40toV32, V32toV31), whose
                ' data converters carry the address book along.
                Dim s40Device As New v4.DataObjectV40.CDevice
                ' V40 takes its device and data from the V34 object, not from m_ResultDevice.
                s40Device = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V34toV40.CConvertDevice.DeviceToV40(s34Device).Copy

                s40Device.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V34toV40.CConvertDevice.DataDataToV40(s34Device.DeviceDataB02).Copy

                ' Slot 31: V40, placed after V322.
                m_DeviceDataList(31) = s40Device

                Dim s32Device As New v3.DataObjectV32.CDevice
                ' V32 is built from the V40 object just created.
                s32Device = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V40toV32.CConvertDevice.DeviceToV32(s40Device).Copy

                s32Device.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V40toV32.CConvertDevice.DataDataToV32(s40Device.DeviceDataB02).Copy

                ' Slot 32: V32.
                m_DeviceDataList(32) = s32Device


                Dim s31Device As New v3.DataObjectV31.CDevice
                ' V31 is built from the V32 object, which makes it the fourth step away from the
                ' V71 result.
                s31Device = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V32toV31.CConvertDevice.DeviceToV31(s32Device).Copy

                s31Device.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V32toV31.CConvertDevice.DataDataToV31(s32Device.DeviceDataB02).Copy

                ' Slot 33: V31.
                m_DeviceDataList(33) = s31Device

                ' V30 is converted from the V31 object in slot 33, not from the V71 result. A
                ' change to the V31 conversion therefore also changes slots 34 to 36.
                s30Data = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V31toV30.CConvertDevice.DeviceToV30(s31Device).Copy

                ' The V30 data converter takes only the V31 data, without an app option.
                s30Data.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V31toV30.CConvertDevice.DataDataToV30(
                                            s31Device.DeviceDataB02).Copy

                ' アドレス帳
                s30Data.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V31toV30.Address.CAbbr.Convert(s31Device.DeviceDataB02.Address.AbbrCollection)

                ' Slot 34: V30.
                m_DeviceDataList(34) = s30Data

                ' V23 is built from the V30 object.
                s23Data = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V30toV23.CConvertDevice.DeviceToV23(s30Data).Copy

                s23Data.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(s30Data.DeviceDataB02).Copy


                ' Slot 35: V23.
                m_DeviceDataList(35) = s23Data


                ' V20 is produced by the converter from the V23 library.
                s20Data = v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DeviceToV20(s23Data).Copy
                ' The V20 data comes from a method named DataDataToV23 in the V23-to-V20
                ' converter, and its result is assigned to the V20 object's DeviceDataB02.
                s20Data.DeviceDataB02 = v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(s23Data.DeviceDataB02).Copy
                ' Slot 36 is the last index in an array declared with bound 36.
                m_DeviceDataList(36) = s20Data
            End If

            ' Returns the cached array itself, so changes the caller makes to its entries affect
            ' later GetDevice lookups.
            Return m_DeviceDataList
        End Get
        Set(ByVal Value As v2.DataObject.IDevice())
            ' Replacing the array also changes what GetDevice searches.
            m_DeviceDataList = Value
        End Set
    End Property
    ''' <summary>
    ''' 機種versionを選択し、その機種用に変換したオブジェクトを取得
    ''' </summary>
    ''' <param name="key"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetDevice(ByVal key As String) As v2.DataObject.IDevice Implements IExecutableTask.GetDevice
        ' Linear search by exact, case-sensitive key comparison, returning the first match.
        ' DeviceDataList must have been read first, because For Each over a Nothing array throws.
        For Each Dev2 As v2.DataObject.IDevice In Me.m_DeviceDataList
            If Dev2.Key.Equals(key) Then
                Return Dev2
            End If
        Next

        ' No entry has the requested key.
        Return Nothing

    End Function

    ''' <summary>
    ''' Raised with whole percentages from 10 to 100, received as Double.
    ''' </summary>
    Public Event NextProgress(ByVal percentage As Double) Implements IExecutableTask.NextProgress
    ''' <summary>
    ''' False pauses the progress display while a dialog is open, and True resumes it.
    ''' </summary>
    Public Event PauseProgress(ByVal IsStart As Boolean) Implements IExecutableTask.PauseProgress
End Class
End Namespace
