' Runs one detail-load job against a device over OpenAPI on a worker thread, with every dialog
' marshalled to the UI thread through m_ParentForm.Invoke. Execute restores the last cached device
' and uses the load configuration to choose between a full LoadDeviceInfo pass and the
' ConfirmAdmin login check alone. After a full pass it copies the chosen parts into
' m_ResultDevice, which Device returns, and rewrites the cache. LoadDeviceInfo connects, confirms
' SSL, logs in with one password retry, and gathers admin, authentication, address and box data.
' It then calls, by reflection, each method name collected in a StringCollection. LoadDeviceInfo
' and ConfirmAdmin both log out and close the log in their Finally blocks. The caller sets Parent
' and DeviceManagementInfo before Execute and reads Device, ExecuteResult and LastErrorInfo after
' TakEnd.
Imports System.Threading
Imports System.Security.Cryptography.X509Certificates
Imports DRADEVIO.PSP.ServiceModel
Imports System.ServiceModel
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device
Imports DRADEVIO.bt.psa.v4.SdkLibV62.Gui
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports System.Collections.Specialized
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth
Imports System.Threading.Thread
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.DeviceHierarchy
Imports ICSharpCode.SharpZipLib.Zip
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.ConnectionProperty
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.DeviceAuthentication
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.UserAuthentication
Imports DRADEVIO.bt.psa.v4.SdkLibV62.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV62.Gui.TreeData
Imports DRADEVIO.bt.psa.v4.SdkLibV62.Converter

Namespace SdkLibV62.ComSequence
Public Class CDetailInfoLoadSequence
    Inherits CSdkSequence
    Implements IComExecutable

    '処理完了しデータに問題が無ければ　Device にデータを持たせて返す
    Private m_ResultDevice As CDevice

    '暗号化・復号化キー
    Private m_CryptoKey As String
    ''' <summary>
    ''' When True and AdminInfo.SavePassword is False, Execute asks for the admin password before
    ''' any loading starts.
    ''' </summary>
    Private m_ConfirmPassword As Boolean
    ''' <summary>
    ''' When True, LoadDeviceInfo shows a certificate warning if SSL is on, or a no-SSL warning if
    ''' it is off, right after connecting. It stops with USER_CANCEL unless the user accepts.
    ''' </summary>
    Private m_ConfirmSsl As Boolean
    ''' <summary>
    ''' True forces the full LoadDeviceInfo path and copies every optional part into the result,
    ''' whatever the load configuration says.
    ''' </summary>
    Private m_Reload As Boolean = False
    ''' <summary>
    ''' Name of the method currently invoked by reflection in LoadDeviceInfo; it becomes
    ''' m_LastErrorApi when that method fails.
    ''' </summary>
    Private m_CurrentApiName As String
    Private m_ExecuteResult As Boolean
    ''' <summary>
    ''' Owner of every dialog and the control whose Invoke moves each dialog onto the UI thread;
    ''' only the Parent setter assigns it.
    ''' </summary>
    Private m_ParentForm As System.Windows.Forms.Form

    Private frmSSLWarning As FSSLWarning
    Private frmAdminPasswordInputView As AdminPasswordInputView
    Private frmCommunicationSetting As FCommunicationSetting
    ''' <summary>
    ''' Written by the Show methods on the UI thread and read by the worker after Invoke returns. It
    ''' is reset to None before each dialog so an earlier answer cannot leak in.
    ''' </summary>
    Private myDialogResult As System.Windows.Forms.DialogResult
    Private frmSSLNone_Warning As FSSLNone

    ''' <summary>
    ''' Parameterless shape used to pass the Show methods to Control.Invoke.
    ''' </summary>
    Public Delegate Sub showMessageDelegate()

    Public Sub New(ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String, ByVal _ConfirmPassword As Boolean, _
                   ByVal _ConfirmSsl As Boolean, ByVal _Reload As Boolean)

        MyBase.New(_LogFolder, _DataFolder)
        Me.m_CryptoKey = _CryptoKey
        Me.m_ConfirmPassword = _ConfirmPassword
        Me.m_ConfirmSsl = _ConfirmSsl
        Me.m_Reload = _Reload

    End Sub

    'Progressバー処理
    Public Event OnProgress(ByVal percentage As Integer)

    ''' <summary>
    ''' バックグラウンド処理実行
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Execute() Implements IComExecutable.Execute

        '* 変更履歴 *************************************************************
        '2013/07/xx 対応Version V4.1  対応
        '***********************************************************************


        Try
            Application.DoEvents()
            ' Progress starts at 10, and NextDevice with an empty string goes out before any
            ' prompt or connection.
            RaiseEvent NextProgress(10)
            RaiseEvent NextDevice("")


#Region "管理者パスワードの確認があればダイアログ表示"
            If Me.m_ConfirmPassword Then
                ' The prompt appears only when the password is not saved; a saved password goes
                ' straight to loading.
                If Not m_DeviceManagementInfo.AdminInfo.SavePassword Then

                    frmAdminPasswordInputView = New AdminPasswordInputView
                    myDialogResult = Windows.Forms.DialogResult.None
                    frmAdminPasswordInputView.DeviceManagementInfo = Me.m_DeviceManagementInfo
                    progressSuspend()
                    ' Control.Invoke runs the dialog on the UI thread and blocks this thread until
                    ' ShowDialog returns, so myDialogResult is final by the next line.
                    m_ParentForm.Invoke(New showMessageDelegate(AddressOf showAdminPasswordInputView))
                    ' A cancel returns before the cache is read. The Finally still raises TakEnd
                    ' and NextProgress(100), ExecuteResult is left as it was, and Device still
                    ' returns whatever the caller set.
                    If myDialogResult = Windows.Forms.DialogResult.Cancel Then
                        progressResume()
                        LastError = ESDKLIBERROR.USER_CANCEL
                        Me.m_LastError = ESDKLIBERROR.USER_CANCEL
                        frmAdminPasswordInputView.Dispose()
                        frmAdminPasswordInputView = Nothing
                        Return
                    End If
                    ' The edited management info replaces the stored one, so the entered password
                    ' is what Connect receives later.
                    Me.m_DeviceManagementInfo = frmAdminPasswordInputView.DeviceManagementInfo
                    frmAdminPasswordInputView.Dispose()
                    frmAdminPasswordInputView = Nothing
                    progressResume()

                End If
            End If
#End Region

            ' ロード済の機器情報データファイルがあればこれから読み込みを行う
            ' ロード済情報を元にしてキャッシュファイルを保存する
            Me.m_targetDevice = CLocalFileConctol.LoadLocalFile(Me.m_DataFolder, Me.m_DeviceManagementInfo, Me.m_CryptoKey)

            ' A missing cache file yields Nothing; a blank CDevice gives the HDD check and the
            ' Copy that follows an object to work on.
            If Me.m_targetDevice Is Nothing Then
                Me.m_targetDevice = New CDevice
            End If

            '#377219 HDD未ロード状態であれば、Connect時点でHDDの判定を行う。
            If (String.IsNullOrEmpty(Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.Installed)) Then
                'キャッシュから読み込めたがデータが空の場合でもLoadされていればHDD判定する
                Me.m_HddState = True
            Else
                ' Otherwise the cached HDD flag decides; LoadDeviceInfo later compares m_HddState
                ' with what the device reports.
                Me.m_HddState = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled
            End If

            '読み込み終了時に呼出し先にかえすデータ　デフォルトは初期値にする
            Me.m_ResultDevice = m_targetDevice.Copy()

            ' Reset before the branch so that a failed full load with no recorded error can be
            ' recognised and mapped to UNKNOWN.
            Me.m_LastError = ESDKLIBERROR.NO_ERROR
            ' Example: no reload, AddressOnly has DoLoad with FromFile, and neither authentication
            ' entry loads. IsOnlyGetFromLastUpdate returns True, so only ConfirmAdmin runs. Any
            ' entry loading with Setting, or no entry loading at all, makes it return False, and a
            ' full load follows.
            If Me.m_Reload OrElse Not Me.IsOnlyGetFromLastUpdate(Me.m_DeviceManagementInfo) Then
                Me.m_ExecuteResult = Me.LoadDeviceInfo()

                If Me.m_ExecuteResult Then
                    '読みこめたらそれをデバイスにセット
                    Me.m_ResultDevice.AdminDeviceInfo = Me.m_targetDevice.AdminDeviceInfo.Copy
                    ' Admin device info and admin settings are always taken from the fresh load.
                    ' The sections that follow are taken only when reloading or when their
                    ' function is set to load from the device.
                    Me.m_ResultDevice.DeviceDataB02.DeviceAdminSetting = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy()
                    '認証のみの取得ならキャッシュからのデータをセット
                    If Me.m_Reload OrElse Me.isLoadFromDevice(Me.m_DeviceManagementInfo, EFunction.AuthenticationOnly) Then
                        Me.m_ResultDevice.DeviceDataB02.Authentication.AuthSetting = Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.Copy()
                    End If
                    '認証のデータを取得
                    If Me.m_Reload OrElse Me.isLoadFromDevice(Me.m_DeviceManagementInfo, EFunction.AuthenticationAndUserInfo) Then
                        ' Copies the whole Authentication object, replacing the AuthSetting copied
                        ' just before when both functions load from the device.
                        Me.m_ResultDevice.DeviceDataB02.Authentication = Me.m_targetDevice.DeviceDataB02.Authentication.Copy()
                    End If
                    '登録先を取得
                    If Me.m_Reload OrElse Me.isLoadFromDevice(Me.m_DeviceManagementInfo, EFunction.AddressOnly) Then
                        ' Address data comes together with the file list stamp and header/footer
                        ' info from the permanent settings.
                        Me.m_ResultDevice.DeviceDataB02.Address = Me.m_targetDevice.DeviceDataB02.Address.Copy()
                        Me.m_ResultDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.FileListStamp = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.FileListStamp
                        Me.m_ResultDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.HeaderFooterInf = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.HeaderFooterInf
                    End If
                    'Boxの情報を取得する
                    Me.m_ResultDevice.DeviceDataB02.DeviceBox = Me.m_targetDevice.DeviceDataB02.DeviceBox.Copy()
                    ' Box data, and the full DeviceDataB02 copy into DeviceData, are taken on
                    ' every successful load.
                    Me.m_ResultDevice.DeviceData = Me.m_targetDevice.DeviceDataB02.Copy()

                    '読んだデータをキャッシュに保存する
                    CLocalFileConctol.SaveToCacheFile(m_targetDevice, Me.m_DataFolder, Me.m_DeviceManagementInfo, Me.m_CryptoKey)
                Else
                    ' A load that returned False without setting an error is reported as UNKNOWN.
                    If Me.m_LastError = ESDKLIBERROR.NO_ERROR Then
                        Me.m_LastError = ESDKLIBERROR.UNKNOWN
                    End If
                End If
            Else
                '更新するものが無かった場合にログインのみを行い同意データを更新する
                Dim _ExecuteResult As Boolean = Me.ConfirmAdmin()
                ' On failure Execute returns with ExecuteResult unchanged and LastError as
                ' ConfirmAdmin left it. An exception swallowed inside ConfirmAdmin leaves
                ' NO_ERROR, which, unlike in the full-load branch, is not turned into UNKNOWN.
                If _ExecuteResult Then
                    '処理結果が正常終了か否かの　判定
                    Me.m_ExecuteResult = True
                Else
                    '途中でエラーになった場合
                    Return
                End If

            End If

        Catch ex As System.Threading.ThreadAbortException
            Try
                ' Logs out on an aborted thread; any error from Logout is ignored so that the
                ' cancel state is still recorded.
                Me.Logout()

            Catch ex2 As System.Exception

            End Try

            Try

            Catch ex2 As System.Exception

            End Try

            ' When this handler ends, the runtime raises the ThreadAbortException again, so the
            ' Finally still runs and the abort then continues.
            Me.m_ExecuteResult = False
            Me.m_LastError = ESDKLIBERROR.USER_CANCEL

        Catch ex As System.Exception
            'これ以外のエラーはOpenAPIの想定外のException
            Me.m_ExecuteResult = False
            ' An error already set by a failing step is kept; only an unset one becomes UNKNOWN.
            If Me.m_LastError = ESDKLIBERROR.NO_ERROR Then
                Me.m_LastError = ESDKLIBERROR.UNKNOWN
            End If
        Finally
            ' TakEnd is raised before the final NextProgress(100), on every exit including the
            ' early returns.
            RaiseEvent TakEnd()
            RaiseEvent NextProgress(100)

        End Try

    End Sub

    ''' <summary>
    ''' Returns True when at least one of AddressOnly, AuthenticationAndUserInfo and
    ''' AuthenticationOnly loads and none of them loads with Setting. It returns False as soon as
    ''' any one loads with Setting, and also when none loads at all. Each ItemByFunction result is
    ''' dereferenced, so all three entries must be present.
    ''' </summary>
    Private Function IsOnlyGetFromLastUpdate(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean
        Dim _Ret As Boolean = True
        Dim _Temp As CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.AddressOnly)
        If _Temp.DoLoad AndAlso _
            (_Temp.LoadOption = ELoadOption.Setting) Then
            '１つでも機器から取得する設定ならLoad

            Return False

        Else
            ' The True start value is overwritten here, so once no Setting entry is found the
            ' result is just the OR of the three DoLoad flags.
            _Ret = _Temp.DoLoad

        End If

        _Temp = _DeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.AuthenticationAndUserInfo)
        If _Temp.DoLoad AndAlso _
            (_Temp.LoadOption = ELoadOption.Setting) Then
            '１つでも機器から取得する設定ならLoad

            Return False

        Else
            _Ret = _Ret Or _Temp.DoLoad

        End If

        _Temp = _DeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.AuthenticationOnly)
        If _Temp.DoLoad AndAlso _
            (_Temp.LoadOption = ELoadOption.Setting) Then
            '１つでも機器から取得する設定ならLoad

            Return False

        Else
            _Ret = _Ret Or _Temp.DoLoad

        End If

        Return _Ret

    End Function

    ''' <summary>
    ''' 機器情報の読み込み処理
    ''' </summary>
    ''' <remarks></remarks>
    Public Function LoadDeviceInfo() As Boolean

        '読み込み結果から変更の必要があるAPIを取り出す
        Dim _AdminChangeApi As New StringCollection

        If Me.m_targetDevice Is Nothing Then
            Me.m_targetDevice = New CDevice
        End If
        RaiseEvent NextProgress(20)
        ' Any exception lands in the empty Catch and the Finally runs. The function then reaches
        ' its end without a Return, so it yields False with LastError as it stood.
        Try
            '管理者情報の取得

            '通信プロトコルの確認
            Dim _sslOn As Boolean
            _sslOn = Me.m_DeviceManagementInfo.OpenApiInfo.SSLOn OrElse Me.m_ConfirmSsl
            ' On a failed Connect the fault detail is inspected. Only PasswordMismatch gets the
            ' communication setting dialog and one more Connect; anything else ends with CONNECT.
            If Me.Connect(Me.m_DeviceManagementInfo) = False Then
                'Connect自体が失敗したケースはConfirmSSLがない場合もSSLの警告が出る場合もある
                If COapError.PasswordMismatch.Equals(m_Fault.detail.Result.ErrorDetails) Then
                    '通信設定ダイアログの表示
                    frmCommunicationSetting = New FCommunicationSetting
                    myDialogResult = Windows.Forms.DialogResult.None
                    frmCommunicationSetting.DeviceManagementInfoData = m_DeviceManagementInfo
                    progressSuspend()
                    '通信の一時停止
                    m_ParentForm.Invoke(New showMessageDelegate(AddressOf ShowCommunicationSettingDialog))
                    If myDialogResult = Windows.Forms.DialogResult.Cancel Then
                        progressResume()
                        LastError = ESDKLIBERROR.USER_CANCEL
                        frmCommunicationSetting.Dispose()
                        frmCommunicationSetting = Nothing
                        Return False
                    End If
                    progressResume()
                    '再接続
                    m_DeviceManagementInfo = Me.frmCommunicationSetting.DeviceManagementInfoData
                    frmCommunicationSetting.Dispose()
                    frmCommunicationSetting = Nothing
                    ' The second Connect uses the settings edited in the dialog; a second failure
                    ' is not retried.
                    If Me.Connect(m_DeviceManagementInfo) = False Then
                        Me.LastError = ESDKLIBERROR.CONNECT
                        Return False
                    End If
                Else
                    Me.m_LastError = ESDKLIBERROR.CONNECT
                    Return False
                End If
            End If

            '8.3節　SSL確認メッセージ表示 
            'SSL確認メッセージの表示
            If Me.m_ConfirmSsl Then
                If Me.m_DeviceManagementInfo.OpenApiInfo.SSLOn Then
                    'SSL ON（証明書状態チェック後）での処理実行
                    '警告メッセージの表示
                    frmSSLWarning = New FSSLWarning()

                    myDialogResult = Windows.Forms.DialogResult.None
                    progressSuspend()
                    '通信の一時停止
                    frmSSLWarning.DeviceName = m_DeviceManagementInfo.RegisterName
                    frmSSLWarning.DeviceIPAddress = m_DeviceManagementInfo.HostAddress
                    frmSSLWarning.ModelName = m_DeviceManagementInfo.ModelName
                    frmSSLWarning.GroupName = m_DeviceManagementInfo.GroupName

                    ' Certificate issuer, subject and validity come from m_Req.Certificate and are
                    ' stored on the target device. They therefore reach the result through the
                    ' AdminDeviceInfo copy in Execute and survive the HDD reset.
                    m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Issuer = m_Req.Certificate.Issuer
                    m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Subject = m_Req.Certificate.Subject
                    m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Validity.notBefore = m_Req.Certificate.GetEffectiveDateString()
                    m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Validity.notAfter = m_Req.Certificate.GetExpirationDateString()
                    frmSSLWarning.Issuer = m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Issuer
                    frmSSLWarning.Subject = m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Subject
                    frmSSLWarning.Term = m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Validity.GetTerm

                    m_ParentForm.Invoke(New showMessageDelegate(AddressOf showSSLFrmMessage))

                    ' Only Yes accepts and marks SSL as confirmed; any other dialog result cancels
                    ' the load.
                    If myDialogResult = Windows.Forms.DialogResult.Yes Then
                        Me.m_DeviceManagementInfo.OpenApiInfo.ConfirmedSsl = True
                    Else
                        progressResume()
                        LastError = ESDKLIBERROR.USER_CANCEL
                        frmSSLWarning.Dispose()
                        frmSSLWarning = Nothing
                        Return False
                    End If

                    ' The warning form is disposed on both the accept and the cancel path.
                    frmSSLWarning.Dispose()
                    frmSSLWarning = Nothing
                    '通信の再開
                    progressResume()
                ElseIf m_ConfirmSsl AndAlso m_DeviceManagementInfo.OpenApiInfo.SSLOn = False Then
                    'SSL OFF（証明書チェック無し）での処理実行
                    '警告メッセージの表示
                    progressSuspend()
                    '通信の一時停止
                    frmSSLNone_Warning = New FSSLNone
                    myDialogResult = Windows.Forms.DialogResult.None


                    frmSSLNone_Warning.RegisterName = m_DeviceManagementInfo.RegisterName
                    frmSSLNone_Warning.IpAddress = m_DeviceManagementInfo.HostAddress
                    frmSSLNone_Warning.GroupName = m_DeviceManagementInfo.GroupName
                    frmSSLNone_Warning.ModelName = m_DeviceManagementInfo.ModelName
                    m_ParentForm.Invoke(New showMessageDelegate(AddressOf ShowSSLNone_WarningMessage))
                    ' This form is disposed before its result is checked; only OK continues.
                    frmSSLNone_Warning.Dispose()
                    frmSSLNone_Warning = Nothing
                    If myDialogResult <> Windows.Forms.DialogResult.OK Then
                        progressResume()
                        LastError = ESDKLIBERROR.USER_CANCEL
                        Return False
                    End If
                    '通信の再開
                    progressResume()
                End If
            End If

            ' The first pass tries the current password. On failure the password dialog is shown
            ' and the second pass retries with the edited info; a failure on that pass ends with
            ' LOGIN.
            For i As Integer = 0 To 1 Step 1    '1回目は現在認識しているPasswordログインしてみて失敗したらパスワードを訪ねて再度やり直し
                If Me.Login Then
                    Exit For
                Else
                    If i = 1 Then
                        Me.LastError = ESDKLIBERROR.LOGIN
                        Return False
                    End If

                    'Password変更ダイアログ
                    frmAdminPasswordInputView = New AdminPasswordInputView
                    myDialogResult = Windows.Forms.DialogResult.None
                    frmAdminPasswordInputView.DeviceManagementInfo = Me.m_DeviceManagementInfo
                    progressSuspend()
                    '通信の一時停止
                    m_ParentForm.Invoke(New showMessageDelegate(AddressOf showAdminPasswordInputView))
                    If myDialogResult = Windows.Forms.DialogResult.Cancel Then
                        progressResume()
                        LastError = ESDKLIBERROR.USER_CANCEL
                        frmAdminPasswordInputView.Dispose()
                        frmAdminPasswordInputView = Nothing
                        Return False
                    End If
                    Me.m_DeviceManagementInfo = frmAdminPasswordInputView.DeviceManagementInfo
                    frmAdminPasswordInputView.Dispose()
                    frmAdminPasswordInputView = Nothing

                    '通信の再開
                    progressResume()
                End If
            Next

            '機種情報とHDD チェック
            If AFTER_LOGIN_WAIT <> 0 Then System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
            Me.GetSupportMessage()

            'WSDLファイルからの取得
            Me.GetWsdlInf()
            ' Example: the cache had the HDD marked installed (m_HddState True), and after
            ' GetDeviceInfo_Option the device reports Installed as non-empty with IsInstalled
            ' False. The cached data is then discarded, and a blank CDevice carrying only the
            ' certificate info takes its place.
            If Me.GetDeviceInfo_Option() _
                AndAlso Not String.IsNullOrEmpty(Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.Installed) _
                AndAlso Me.m_HddState _
               AndAlso Not Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled Then
                'HDD未実装の場合
                Dim _target As CDevice = New CDevice
                _target.AdminDeviceInfo.TbsCertificateInf = Me.m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Copy
                Me.m_targetDevice = _target.Copy()
            End If

            'リクエスト数とステータス送信
            '通信の確認　サービス稼動確認
            RaiseEvent NextProgress(30)
            '管理者情報、認証、アドレス帳、ボックスの設定取得ロジック。
            If Not Me.GetAdminDataCommon(_AdminChangeApi) Then
                ' _AdminChangeApi is the StringCollection that the reflection loop walks later.
                ' The Get calls here and after receive it and can add method names to it.
                Me.LastError = ESDKLIBERROR.GETCONFIG
                Return False
            End If

            'COPY　以降を共通パートとする

            '管理者情報の取得 認証のみではない場合
            If Not (Me.m_DeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.AuthenticationOnly).DoLoad AndAlso Me.m_DeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.AuthenticationOnly).LoadOption = ELoadOption.FromFile) AndAlso _
                 Not (Me.m_DeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.AuthenticationAndUserInfo).DoLoad AndAlso Me.m_DeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.AuthenticationAndUserInfo).LoadOption = ELoadOption.FromFile) AndAlso _
                Not (Me.m_DeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.AddressOnly).DoLoad AndAlso Me.m_DeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.AddressOnly).LoadOption = ELoadOption.FromFile) Then
                ' GetAdminData runs only if none of the three functions both loads and uses
                ' FromFile.
                If Not Me.GetAdminData(_AdminChangeApi) Then
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            End If
            RaiseEvent NextProgress(50)

            '認証の取得APIの変更 認証のみだった場合はここで処理されるが認証とユーザー認証だった場合Adminの段階で設定を取得する
            If Not (Me.m_DeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.AuthenticationAndUserInfo).DoLoad AndAlso Me.m_DeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.AuthenticationAndUserInfo).LoadOption = ELoadOption.FromFile) Then
                ' Skipped when authentication with user info both loads and uses FromFile.
                If Not Me.GetAuthData(_AdminChangeApi) Then
                    Me.LastError = ESDKLIBERROR.GETAUTH
                    Return False
                End If
            End If

            RaiseEvent NextProgress(80)
            '宛先取得がある場合アドレスの情報を取得し直す処理を追加 
            If Not Me.m_DeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.AddressOnly).LoadOption = ELoadOption.FromFile Then
                ' This check looks at LoadOption alone, not DoLoad, so an AddressOnly entry set to
                ' FromFile skips address loading even when its DoLoad is False.
                If Not Me.GetAddressData(_AdminChangeApi) Then
                    Me.LastError = ESDKLIBERROR.GETABBR
                    Return False
                End If
            End If

            RaiseEvent NextProgress(90)
            'APIの変更があるものだけ処理を行う
            Dim _BaseType As Type = Me.GetType()
            'イベントが定義されているか否かを調べ、戻り値を取得する
            Dim _EventInfo1 As Reflection.EventInfo = _BaseType.GetEvent("NowExcutingStatus")
            ' GetEvent looks the event up by name on the runtime type. If none exists it returns
            ' Nothing and the next line throws, ending the load with False.
            Dim _DelegateType As Type = _EventInfo1.EventHandlerType
            ' Type.GetMethod with only a name finds public methods, so OnNextDevice must stay
            ' Public; the same holds for each name in _AdminChangeApi.
            Dim _MethodOnEvent As Reflection.MethodInfo = GetType(CDetailInfoLoadSequence).GetMethod("OnNextDevice")

            Dim _DelegateAdd As System.Delegate = [Delegate].CreateDelegate(_DelegateType, Me, _MethodOnEvent)

            'イベントにイベントハンドラを追加する
            Dim _AddHandlerMethod As System.Reflection.MethodInfo = _EventInfo1.GetAddMethod()
            Dim _AddHandlerMethodArgs() As Object = {_DelegateAdd}
            ' Subscribing through the add accessor forwards every NowExcutingStatus message to
            ' NextDevice via OnNextDevice.
            _AddHandlerMethod.Invoke(Me, _AddHandlerMethodArgs)


            For _iNum As Integer = 0 To _AdminChangeApi.Count - 1

                RaiseEvent NextProgress(95)
                ' With no initializer, VB keeps this local's value between iterations. It is False
                ' on the first pass, but a later method that returns Nothing inherits the previous
                ' pass's result.
                Dim _SuccessString As Boolean
                'ステータス送信で一つあげる　
                '処理実行


                m_CurrentApiName = _AdminChangeApi.Item(_iNum)
                ' Each name must match a public parameterless method; an unknown name gives
                ' Nothing and the Invoke call throws.
                Dim _method As Reflection.MethodInfo = _BaseType.GetMethod(m_CurrentApiName)
                Dim _ReturnBoolean As Object = _method.Invoke(Me, Nothing)
                If _ReturnBoolean IsNot Nothing Then
                    _SuccessString = CType(_ReturnBoolean, Boolean)
                End If
                If Not _SuccessString Then
                    ' The failing name is recorded and the load stops. LastError is not set here,
                    ' so Execute reports UNKNOWN if nothing else set it.
                    m_LastErrorApi = Me.m_CurrentApiName
                    Return False
                End If

            Next


            '◆ボックスの取得
            If Not GetBoxData(CType(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox, Integer)) Then
                Me.LastError = ESDKLIBERROR.GET_BOX
                Return False
            End If

            ' Card type names are adjusted after the boxes are loaded and before box names are
            ' copied into the address entries.
            Me.UpdateCardTypeForMnvZeus5th()

            'リクエスト数とステータス送信
            If (Me.m_DeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.AddressOnly).DoLoad AndAlso Me.m_DeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.AddressOnly).LoadOption = ELoadOption.Setting) Then
                'ボックスを取得していない場合(アドレス帳のみ取得している場合)にはボックス情報を同時取得
                CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.AbbrCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
            End If

            ' On success the Finally still logs out and closes the log before True reaches
            ' Execute.
            Return True

        Catch ex As Exception
            'これ以外のエラーはOpenAPIの想定外のException

        Finally
            ' Runs on every exit, including early returns and the swallowed exception; each step
            ' is wrapped so cleanup errors never escape.
            Try
                '最終処理
                RaiseEvent NextProgress(100)
                If Me.LastError <> ESDKLIBERROR.NO_ERROR Then
                    ' The OpenAPI error detail is fetched only when an error was set, and before
                    ' Logout.
                    Me.GetLastOpenApiError()
                End If
                If AFTER_LOGIN_WAIT <> 0 Then System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                'ログアウト処理
                Me.Logout()
                If AFTER_LOGIN_WAIT <> 0 Then System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)

                'ログファイルのクローズ
                Try
                    If Me.myLogger IsNot Nothing Then
                        Me.myLogger.Close()
                    End If
                Catch ex As Exception

                End Try
                GC.Collect()
            Catch ex As Exception

            End Try
        End Try

    End Function

#Region "Properties"

    ''' <summary>
    ''' Device returns m_ResultDevice, not m_targetDevice. A value set before Execute is replaced by
    ''' Execute's cache copy unless Execute stops before that copy, for example at the password
    ''' prompt.
    ''' </summary>
    Public Property Device() As CDevice Implements IComExecutable.Device
        Get
            Return m_ResultDevice
        End Get
        Set(ByVal value As CDevice)
            Me.m_ResultDevice = value
        End Set
    End Property

    Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
        Get
            Return Me.m_ExecuteResult
        End Get
    End Property


    Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
        Get
            ' Returns -1 when there is no fault object; otherwise faultcode is converted with
            ' CInt.
            If m_Fault Is Nothing Then
                Return -1
            End If
            Return CInt(m_Fault.faultcode)
        End Get
        Set(ByVal Value As Integer)
            Me.m_Fault.faultcode = CStr(Value)
        End Set
    End Property

    Public Overloads Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
        Get
            Return Me.m_LastError
        End Get
        Set(ByVal Value As ESDKLIBERROR)
            Me.m_LastError = Value
        End Set
    End Property

    Public Overloads Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
        Get
            ' Returns an empty string when there is no fault object; the setter has no such check.
            If Me.m_Fault Is Nothing Then
                Return ""
            End If
            Return m_Fault.faultstring
        End Get
        Set(ByVal Value As String)
            Me.m_Fault.faultstring = Value
        End Set
    End Property

    Public Property Parent() As System.Windows.Forms.Form Implements IComExecutable.Parent
        Get
            ' The getter returns whichever form is active in the application, not the stored
            ' value. The setter feeds m_ParentForm, which the dialogs use, so the two can differ.
            Return Form.ActiveForm
        End Get
        Set(ByVal Value As System.Windows.Forms.Form)
            Me.m_ParentForm = Value
        End Set
    End Property

    Public Event PauseProgress(ByVal flag As Boolean) Implements IComExecutable.PauseProgress
    Public Event TakEnd() Implements IComExecutable.TakEnd

    Public Property DeviceManagementInfo() As CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
        Get
            Return Me.m_DeviceManagementInfo
        End Get
        Set(ByVal Value As CDeviceManagementInfo)
            Me.m_DeviceManagementInfo = Value
        End Set
    End Property

    Public Event NextProgress(ByVal percentage As Double) Implements IComExecutable.NextProgress

#End Region


    '認証・アドレス帳の読込時に機器からのロードかデータベースからのロードかで処理がわかれるため判定メソッドを設定
    Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean
        ' True when any of the three functions loads from the device with Setting.
        If Me.isLoadFromDevice(_DeviceManagementInfo, EFunction.AuthenticationOnly) Then
            Return True
        End If
        If Me.isLoadFromDevice(_DeviceManagementInfo, EFunction.AuthenticationAndUserInfo) Then
            Return True
        End If
        If Me.isLoadFromDevice(_DeviceManagementInfo, EFunction.AddressOnly) Then
            Return True
        End If
        Return False
    End Function

    Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _Function As EFunction) As Boolean

        Dim _Config As CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)

        ' A function counts only when it both loads and uses Setting; DoLoad with FromFile counts
        ' as False.
        If _Config.DoLoad AndAlso (_Config.LoadOption = ELoadOption.Setting) Then
            Return True
        End If
        Return False

    End Function

    Private Sub progressSuspend()
        ' Unlike the other sequences, pausing here only raises the event; the parent form stays
        ' enabled.
        RaiseEvent PauseProgress(False)
    End Sub

    Private Sub progressResume()
        RaiseEvent PauseProgress(True)
    End Sub

#Region "再認証用"

    Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
        Get
            If Me.myLogger Is Nothing Then : Return "" : End If
            Return myLogger.FileName
        End Get
    End Property

    ''' <summary>
    ''' Connects and logs in with the same dialog fallbacks as LoadDeviceInfo, then logs out; True
    ''' means the login succeeded. The target device is first replaced with a blank CDevice. When
    ''' this is called from Execute, m_ResultDevice has already been copied and is unaffected.
    ''' </summary>
    Public Function ConfirmAdmin() As Boolean
        'Containerから旧データ復元
        m_targetDevice = New CDevice
        LastError = ESDKLIBERROR.NO_ERROR
        Me.m_DeviceManagementInfo = Me.m_DeviceManagementInfo
        ' Stays False unless the Try reaches its end, so any swallowed exception or early Return
        ' yields False.
        Dim operationResult As Boolean
        Try
            '通信プロトコルの確認
            If Me.Connect(Me.m_DeviceManagementInfo) = False Then
                If COapError.PasswordMismatch.Equals(m_Fault.detail.Result.ErrorDetails) Then
                    '通信設定ダイアログの表示
                    frmCommunicationSetting = New FCommunicationSetting
                    myDialogResult = Windows.Forms.DialogResult.None
                    frmCommunicationSetting.DeviceManagementInfoData = m_DeviceManagementInfo
                    progressSuspend()
                    '通信の一時停止
                    m_ParentForm.Invoke(New showMessageDelegate(AddressOf ShowCommunicationSettingDialog))
                    If myDialogResult = Windows.Forms.DialogResult.Cancel Then
                        progressResume()
                        LastError = ESDKLIBERROR.USER_CANCEL
                        frmCommunicationSetting.Dispose()
                        frmCommunicationSetting = Nothing
                        Return False
                    End If
                    progressResume()
                    '再接続
                    m_DeviceManagementInfo = Me.frmCommunicationSetting.DeviceManagementInfoData
                    frmCommunicationSetting.Dispose()
                    frmCommunicationSetting = Nothing
                    If Me.Connect(m_DeviceManagementInfo) = False Then
                        Me.LastError = ESDKLIBERROR.CONNECT
                        Return False
                    End If
                Else
                    Me.m_LastError = ESDKLIBERROR.CONNECT
                    Return False
                End If
            End If

            For i As Integer = 0 To 1 Step 1    '1回目は現在認識しているPasswordログインしてみて失敗したらパスワードを訪ねて再度やり直し
                If Me.Login Then
                    Exit For
                Else
                    If i = 1 Then
                        Me.LastError = ESDKLIBERROR.LOGIN
                        Return False
                    End If

                    'Password変更ダイアログ
                    frmAdminPasswordInputView = New AdminPasswordInputView
                    myDialogResult = Windows.Forms.DialogResult.None
                    frmAdminPasswordInputView.DeviceManagementInfo = Me.m_DeviceManagementInfo
                    progressSuspend()
                    '通信の一時停止
                    m_ParentForm.Invoke(New showMessageDelegate(AddressOf showAdminPasswordInputView))
                    If myDialogResult = Windows.Forms.DialogResult.Cancel Then
                        progressResume()
                        LastError = ESDKLIBERROR.USER_CANCEL
                        frmAdminPasswordInputView.Dispose()
                        frmAdminPasswordInputView = Nothing
                        Return False
                    End If
                    Me.m_DeviceManagementInfo = frmAdminPasswordInputView.DeviceManagementInfo
                    frmAdminPasswordInputView.Dispose()
                    frmAdminPasswordInputView = Nothing

                    '通信の再開
                    progressResume()
                End If
            Next

            '------>ここまでで既存の登録情報が更新されたという想定

            If AFTER_LOGIN_WAIT <> 0 Then System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)

            '------以下、処理追加不可
            operationResult = True '正常終了フラグ
        Catch ex As Exception
            'これ以外のエラーはOpenAPIの想定外のException

        Finally
            ' Logout and log closing run on every exit, with their errors ignored.
            Try
                '最終処理
                'ログアウト処理
                Me.Logout()
                If AFTER_LOGIN_WAIT <> 0 Then System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)

                'ログファイルのクローズ
                Try
                    If Me.myLogger IsNot Nothing Then
                        Me.myLogger.Close()
                    End If
                Catch ex As Exception

                End Try
            Catch ex As Exception

            End Try
        End Try
        Return operationResult
    End Function

    Private Sub showSSLFrmMessage()
        ' Runs on the UI thread through Invoke; the worker reads the result once Invoke returns.
        myDialogResult = frmSSLWarning.ShowDialog(m_ParentForm)
    End Sub

    Private Sub showAdminPasswordInputView()
        myDialogResult = frmAdminPasswordInputView.ShowDialog(m_ParentForm)
    End Sub

    Private Sub ShowCommunicationSettingDialog()
        myDialogResult = frmCommunicationSetting.ShowDialog(m_ParentForm)
    End Sub

    Private Sub ShowSSLNone_WarningMessage()
        myDialogResult = frmSSLNone_Warning.ShowDialog(m_ParentForm)
    End Sub

#End Region

    Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice
    ''' <summary>
    ''' Target of the reflected NowExcutingStatus subscription in LoadDeviceInfo; it must stay
    ''' public for GetMethod to find it.
    ''' </summary>
    Public Sub OnNextDevice(ByVal sStatus As String)
        RaiseEvent NextDevice(sStatus)
    End Sub
    Public Sub ExtractforLacal()
        WsdlExtractZip()
    End Sub

    Public WriteOnly Property BoxDeleteOption() As CSdkSequence.EUserBoxDeleteOption
        Set(ByVal value As CSdkSequence.EUserBoxDeleteOption)
            myBoxDeleteOption = value
        End Set
    End Property

    Private myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public

    'アリア２で追加--------SSS
    'task 9962 OpenAPI「Card Type」取得不具合
    Private Function UpdateCardTypeForMnvZeus5th() As Boolean
        ' Each replacement sits in its own Try, so a failure in the card auth setting still lets
        ' the user loop run; the function always returns True.
        Try
            If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType = "ExtraCardType_143" Then
                m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType = "Multiple"
            End If
        Catch ex As Exception

        End Try
        Try
            ' Users without UserAuthData are skipped; a matching CardType string becomes
            ' "Multiple".
            For Each user As CUserInfo In m_targetDevice.DeviceDataB02.Authentication.UserCollection
                If user.UserAuthData Is Nothing Then : Continue For : End If
                If user.UserAuthData.CardType = "ExtraCardType_143" Then
                    user.UserAuthData.CardType = "Multiple"
                End If
            Next
        Catch ex As Exception

        End Try
        Return True
    End Function 'UpdateCardTypeForMnvZeus5th
    'アリア２で追加--------EEE

End Class
End Namespace
