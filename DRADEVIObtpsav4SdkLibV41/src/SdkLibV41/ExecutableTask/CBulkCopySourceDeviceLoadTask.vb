' Loads a device's settings to serve as the source of a bulk copy, either from the encrypted local
' file alone or by also connecting to and logging in to the device. Execute reads the local file
' first. When any of admin setting, authentication or address is set to Load, it calls
' LoadDeviceInfo. That method connects, shows the password and SSL dialogs, logs in, fetches each
' selected section into m_targetDevice, and logs out in its Finally block. Execute then copies the
' selected sections into m_ResultDevice, writes it back to the local file, and rejects
' authentication modes that cannot be copied. Dialogs are modal over Parent, with progressSuspend
' and progressResume pausing progress and disabling that form around each one. Callers read
' ExecuteResult, ErrorCode, Device and the lazily built DeviceDataList afterwards.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.SdkLibV41.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV41.Gui
Imports ConvertV41 = DRADEVIO.bt.psa.v4.DataConvertV41
Imports IDevice = DRADEVIO.bt.psa.v2.DataObject.IDevice

Namespace SdkLibV41.ExecutableTask
    ''' <summary>
    ''' CBulkCopySourceDeviceLoadTask
    ''' </summary>
    Public Class CBulkCopySourceDeviceLoadTask
        Inherits CSdkSequence
        Implements IExecutableTask

#Region " メンバー変数定義 "

        ''' <summary>
        ''' Device handed out by Device and used to build DeviceDataList; it starts as a copy of
        ''' m_targetDevice, and after a device load only the selected sections are overwritten.
        ''' </summary>
        Private m_ResultDevice As CDevice

        ''' <summary>
        ''' Key passed both to the local file load and to the write that follows a successful device
        ''' load, so both use the same key.
        ''' </summary>
        Private m_CryptoKey As String
        ''' <summary>
        ''' Stays False, the Boolean default, unless Execute reaches one of the branches that set
        ''' it.
        ''' </summary>
        Private m_ExecuteResult As Boolean
        ''' <summary>
        ''' Owner of every dialog shown here; progressSuspend and progressResume also set its
        ''' Enabled flag, so it must be set before any dialog path runs.
        ''' </summary>
        Private m_Parent As Form

        Private m_LogFileName As String

        ''' <summary>
        ''' Written only in LoadDeviceInfo, in its Catch and Finally blocks, so a purely local-file
        ''' Execute leaves it at the enum default.
        ''' </summary>
        Private m_ErrorCode As IExecutableTask.EErrorCode

        ''' <summary>
        ''' Cache filled on the first read of DeviceDataList and kept until the setter replaces it.
        ''' </summary>
        Private m_DeviceDataList As IDevice()

#End Region

#Region " 初期化 "

        ''' <summary>
        ''' The base constructor receives the log and data folders; the log file name is used only
        ''' here, to open this task's own file logger.
        ''' </summary>
        Public Sub New(ByVal _LogFolder As String, ByVal logFileName As String, ByVal _DataFolder As String, ByVal _CryptoKey As String)
            MyBase.New(_LogFolder, _DataFolder)

            m_CryptoKey = _CryptoKey

            ' Any logger already held in myLogger after the base constructor is closed before it
            ' is replaced, so only the file logger named here stays open.
            If Not myLogger Is Nothing Then
                myLogger.Close()
                myLogger = Nothing
            End If
            m_LogFileName = logFileName
            myLogger = New DRADEVIO.bt.psa.v4.SdkLibV41.Logger.CFileLogger(m_LogFolder, m_LogFileName)
        End Sub

#End Region

#Region " 型宣言デリゲートタスクプロパティ "

        Public Event OnProgress(ByVal percentage As Integer)

#End Region

#Region " パブリックメソッド "

        ''' <summary>読込処理</summary>
        Public Sub Execute() Implements IExecutableTask.Execute
            ' Any exception ends the work at that point; TaskEnd is still raised in Finally, and
            ' ExecuteResult keeps whatever value had been set before the exception.
            Try

                ' Lets pending window messages run before the work starts, so the progress display
                ' can repaint before the steps that follow.
                Application.DoEvents()
                RaiseEvent NextProgress(10)

                '装置情報設定ローカルファイル読込
                m_targetDevice = CLocalFileConctol.LoadLocalFile(m_DataFolder, m_DeviceManagementInfo, m_CryptoKey)
                ' The loaded device takes the SysObjectId from the current management info rather
                ' than the value stored in the file.
                If m_targetDevice IsNot Nothing Then m_targetDevice.SysObjectId = m_DeviceManagementInfo.SysObjectId

                'ローカル管理タイプはディスクから行った時の動作判定は行わない
                If m_DeviceManagementInfo.IsLocalFileManagement Then
                    ' For local-file management the outcome depends only on whether the file
                    ' produced a device; no connection is made.
                    If m_targetDevice Is Nothing Then
                        'ローカルデータチェック更新情報が無い場合、失敗
                        m_ExecuteResult = False
                    Else
                        m_ExecuteResult = True
                    End If
                    '結果データ
                    m_ResultDevice = m_targetDevice.Copy()
                Else

                    'ワーク装置情報にローカルデータ、及び新規データが設定されていれば取得
                    If m_targetDevice Is Nothing Then
                        ' With no local data an empty device is used, so the section copies below
                        ' have an object to write into.
                        m_targetDevice = New CDevice()
                    End If

                    ' The result starts as a copy of the local data, so any section not loaded
                    ' from the device keeps its local-file value.
                    m_ResultDevice = m_targetDevice.Copy()

                    ' Cleared before the device load so that an earlier error does not carry over.
                    m_LastError = ESDKLIBERROR.NO_ERROR

                    ' True when admin setting, authentication or address is marked DoLoad with the
                    ' Load option; otherwise the local data is used as it is and the result is
                    ' True.
                    If isLoadFromDevice(m_DeviceManagementInfo) Then
                        '装置から接続、機器種類の取得

                        m_ExecuteResult = Me.LoadDeviceInfo()

                        ' After a successful load the admin setting is always copied, while
                        ' authentication and address are copied only when selected. The merged
                        ' section data is then saved to the local file.
                        If m_ExecuteResult Then

                            'データ取得成功
                            '装置設定の設定
                            m_ResultDevice.DeviceDataB02.DeviceAdminSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy()
                            '認証情報設定
                            If isLoadFromDevice(m_DeviceManagementInfo, CEnumDefine.EFunction.Authentication) Then
                                m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy()
                            End If
                            '宛先情報設定
                            If isLoadFromDevice(m_DeviceManagementInfo, CEnumDefine.EFunction.Address) Then
                                ' The permanent scan setting travels with the address book.
                                ' LoadDeviceInfo fetches it on every run, so it is present
                                ' whenever the address is copied.
                                m_ResultDevice.DeviceDataB02.Address = m_targetDevice.DeviceDataB02.Address.Copy()
                                m_ResultDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.Copy()
                            End If

                            '一時保存用装置にセットする
                            m_ResultDevice.DeviceData = m_targetDevice.DeviceDataB02.Copy()

                            'ローカルに保存
                            CLocalFileConctol.WriteToLocalFile(m_ResultDevice, m_DeviceManagementInfo, m_DataFolder, m_CryptoKey)
                        End If

                    Else
                        'ディスクの代替は行わない
                        m_ExecuteResult = True
                    End If
                End If

                'APの取得を行った場合、APチェック
                If m_DeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.Authentication).DoLoad Then
                    ' This check runs in both branches, including local-file management, and tests
                    ' only DoLoad, not the load option. For example, a result whose simple mode is
                    ' TrackAccount or TrackPasswordOnly fails with BulkcopySourceAuth even after a
                    ' successful device load.
                    If m_ResultDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.TrackAccount OrElse m_ResultDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.TrackPasswordOnly Then
                        'データ作成権限なし
                        'ロード失敗
                        m_ExecuteResult = False
                        'サーバー取得なのになぜかAPが作れてしまった のエラー
                        m_DeviceManagementInfo.FaultStatus = v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo.EFaultStatus.BulkcopySourceAuth
                    ElseIf m_ResultDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer() Then
                        'サーバー取得ができない
                        'ロード失敗
                        m_ExecuteResult = False
                        ' This branch also catches the case where LoadDeviceInfo returned True
                        ' with CONFLICT_AUTHSERVER, so a server-authentication source always ends
                        ' as a failed load here.
                        m_DeviceManagementInfo.FaultStatus = v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo.EFaultStatus.BulkCopySourceServerAuth
                    End If
                End If

            Catch ex As Exception

            Finally

                ' Raised after success, failure or an exception alike, so listeners can rely on it
                ' as the end signal.
                RaiseEvent TaskEnd()

            End Try
        End Sub

        ''' <summary>acb情報の読込を行います</summary>
        Public Function LoadDeviceInfo() As Boolean
            ' Both error values are reset so that the mapping in Finally reflects only this run.
            LastError = ESDKLIBERROR.NO_ERROR
            LastSdkError = 0
            'SDKエラーコードの初期化
            If m_targetDevice Is Nothing Then
                'ターゲット装置が正しく渡されていない


                m_targetDevice = New CDevice()


            End If

            ' Progress for the steps in this method continues from the 10 that Execute raised,
            ' through 20, 30, 50, 80 and 90, up to 100 in Finally.
            RaiseEvent NextProgress(20)

            ' Every Return inside this Try still passes through Finally, which maps the error
            ' code, logs out and closes the logger. This happens even when the connection itself
            ' failed.
            Try

                If Not Connect(m_DeviceManagementInfo) Then
                    '装置接続エラーの場合、パスワード誤りによる失敗を確認
                    GetLastOpenApiError()
                    ' Only a password mismatch leads to the dialog and a single retry. Any other
                    ' connect failure ends the load with CONNECT.
                    If LastOapError_ErrorDetails.Equals(ComSequence.COapError.PasswordMismatch) Then
                        'パスワード入力フォームを出してみる
                        Dim f As New FCommunicationSetting()
                        ' The dialog edits the management info, and the copy it returns replaces
                        ' the task's copy before the second Connect.
                        f.DeviceManagementInfoData = m_DeviceManagementInfo
                        progressSuspend()
                        ' Cancel aborts the load; any other dialog result goes on to the retry.
                        If f.ShowDialog(m_Parent) = Windows.Forms.DialogResult.Cancel Then
                            progressResume()
                            'ユーザーキャンセルされた
                            LastError = ESDKLIBERROR.USER_CANCEL
                            Return False

                        End If
                        progressResume()
                        m_DeviceManagementInfo = f.DeviceManagementInfoData
                        ' A second connect failure is reported as CONNECT whatever its cause; no
                        ' further dialog is offered.
                        If Not Connect(m_DeviceManagementInfo) Then
                            'パスワードが誤っている場合のみここに来る
                            'この時点では前項のパスワードチェックにて正しいパスワードが補正されているため
                            '前項にてエラーすればSDKが不具合を起こし、正常なパスワードでもエラーになっている
                            LastError = ESDKLIBERROR.CONNECT
                            Return False
                        End If
                    Else
                        LastError = ESDKLIBERROR.CONNECT
                        Return False
                    End If
                End If

                ' SSLOn selects one of two dialogs, and since the ElseIf is its exact complement
                ' one of them is always shown. Declining either dialog ends the load as
                ' USER_CANCEL.
                If m_DeviceManagementInfo.OpenApiInfo.SSLOn Then

                    '証明書をチェックする場合
                    Dim frmSSLWarning = New FSSLWarning()
                    'プログレスバーを一旦停止する
                    progressSuspend()

                    frmSSLWarning.DeviceName = m_DeviceManagementInfo.RegisterName
                    frmSSLWarning.DeviceIPAddress = m_DeviceManagementInfo.HostAddress
                    frmSSLWarning.ModelName = m_DeviceManagementInfo.ModelName
                    frmSSLWarning.GroupName = m_DeviceManagementInfo.GroupName
                    ' Certificate details come from m_targetDevice.AdminDeviceInfo as it stands
                    ' after Connect, not from the management info.
                    frmSSLWarning.Issuer = m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Issuer
                    frmSSLWarning.Subject = m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Subject
                    frmSSLWarning.Term = m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Validity.GetTerm()

                    ' Only Yes counts as accepted and records ConfirmedSsl; No or closing the
                    ' dialog is treated as a cancel.
                    If frmSSLWarning.ShowDialog(m_Parent) = Windows.Forms.DialogResult.Yes Then
                        '「はい」ボタンの場合、確認されたとする
                        m_DeviceManagementInfo.OpenApiInfo.ConfirmedSsl = True
                    Else
                        'プログレスバーの一時停止を解除
                        progressResume()
                        'ユーザーキャンセルで終了
                        LastError = ESDKLIBERROR.USER_CANCEL
                        Return False
                    End If
                    ' The warning form is disposed only on the accepted path; the cancel path
                    ' returns before reaching here.
                    frmSSLWarning.Dispose()
                    frmSSLWarning = Nothing

                    'プログレスバーの一時停止を解除する
                    progressResume()
                ElseIf Not m_DeviceManagementInfo.OpenApiInfo.SSLOn Then
                    '証明書をチェックしない場合

                    'プログレスバーを一旦停止する
                    progressSuspend()

                    Dim frmSSLNone = New FSSLNone()
                    frmSSLNone.RegisterName = m_DeviceManagementInfo.RegisterName
                    frmSSLNone.IpAddress = m_DeviceManagementInfo.HostAddress
                    frmSSLNone.GroupName = m_DeviceManagementInfo.GroupName
                    frmSSLNone.ModelName = m_DeviceManagementInfo.ModelName
                    ' Only OK continues; any other result is a user cancel.
                    If frmSSLNone.ShowDialog(m_Parent) = Windows.Forms.DialogResult.OK Then
                        '証明書が利用できない場合

                    Else
                        'プログレスバーの一時停止を解除
                        progressResume()
                        'ユーザーキャンセルで終了
                        LastError = ESDKLIBERROR.USER_CANCEL
                        Return False
                    End If
                    'プログレスバーの一時停止を解除
                    progressResume()
                End If


                '接続

                'パスワードは誤っていない場合のみここに来る
                For i = 0 To 1
                    '管理者ログイン
                    If Login() Then
                        ' Trace: if the first login fails (i=0), the password dialog is shown and
                        ' the edited info is kept. If the second login fails (i=1), the result is
                        ' LOGIN. So there are at most two login attempts and one dialog.
                        Exit For
                    End If
                    If i = 1 Then
                        '2度目もだめならば失敗とする
                        LastError = ESDKLIBERROR.LOGIN
                        Return False
                    End If
                    'パスワード入力フォームを出してみる

                    Dim f As New AdminPasswordInputView()
                    f.DeviceManagementInfo = m_DeviceManagementInfo
                    progressSuspend()
                    If f.ShowDialog(m_Parent) = Windows.Forms.DialogResult.Cancel Then
                        progressResume()
                        'ユーザーキャンセルされた
                        LastError = ESDKLIBERROR.USER_CANCEL
                        Return False

                    End If
                    ' The management info returned by the dialog replaces the task's copy, so the
                    ' next Login and later reads of DeviceManagementInfo use it.
                    m_DeviceManagementInfo = f.DeviceManagementInfo
                    'プログレスバーの一時停止を解除
                    progressResume()
                Next
                ' Thread.Sleep takes milliseconds; a zero wait skips the pause entirely.
                If AFTER_LOGIN_WAIT <> 0 Then
                    System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                End If

                'ログイン時のブロックメッセージを取得する
                Call GetSupportMessage()

                'wsdl情報を取得
                Call GetWsdlInf()

                RaiseEvent NextProgress(30)

                ' The scan setting is fetched whatever functions are selected; Execute copies it
                ' together with the address.
                If Not GetDevicePermanentSetting_Scan() Then
                    LastError = ESDKLIBERROR.GETSCANSETTING
                    Return False
                End If


                'ステイタス、システム情報、サービス制限、IOオプション情報取得
                If Not GetAdminDataCommon() Then

                    ' No LastError is set here, so Finally maps whatever GetAdminDataCommon left;
                    ' if that is still NO_ERROR, ErrorCode is not changed.
                    Return False
                End If

                RaiseEvent NextProgress(50)
                ' Same condition that isLoadFromDevice applies for Authentication: DoLoad and the
                ' Load option together.
                Dim acb = m_DeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.Authentication)

                If acb.DoLoad AndAlso acb.LoadOption = CEnumDefine.ELoadOption.Load Then

                    '認証情報取得
                    If Not GetAuthData() Then

                        Return False
                    End If
                    ' Only TrackPasswordOnly stops the load here; TrackAccount passes this point
                    ' and is rejected afterwards by Execute.
                    If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.TrackPasswordOnly Then
                        'AP競合の場合
                        'ロックをかけた場合
                        'エラー   
                        LastError = ESDKLIBERROR.CONFLICT_AUTHDATA
                        Return False
                    End If
                    ' Unlike the case above, this sets LastError but continues. The method can
                    ' return True while Finally still maps the error to BulkCopySourceServerAuth.
                    If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer() Then
                        'サーバー認証の場合
                        LastError = ESDKLIBERROR.CONFLICT_AUTHSERVER
                        'このエラーはとりあえず読込を続行する
                    End If

                End If

                RaiseEvent NextProgress(80)

                Dim ab = m_DeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.Address)
                ' Address data is fetched under the same DoLoad and Load option rule as
                ' authentication.
                If ab.DoLoad AndAlso ab.LoadOption = CEnumDefine.ELoadOption.Load Then
                    'アドレス帳情報取得
                    If Not GetAddressData() Then

                        Return False
                    End If
                End If

                RaiseEvent NextProgress(90)

                'ボックス/禁則/転送/パスワードポリシー取得
                If (m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.Address) OrElse m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.Authentication)) Then
                    ' Box data is needed whenever address or authentication is loaded. The user
                    ' box limit is read from the box configuration already held in m_targetDevice
                    ' and converted with Convert.ToInt32.
                    If Not GetBoxData(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) Then

                        Return False
                    End If
                End If

                ' The only success path; every other path returns False, including the Catch,
                ' which falls off the end and so returns the Boolean default.
                Return True


            Catch ex As Exception
                ' FatalError set here can still be overwritten in Finally if LastError was already
                ' something other than NO_ERROR.
                m_ErrorCode = IExecutableTask.EErrorCode.FatalError

            Finally
                Try
                    RaiseEvent NextProgress(100)
                    ' Maps the last SDK error to the task error code. For example, USER_CANCEL
                    ' becomes UserCancel and CONNECT becomes TargetCnctFail. Any unlisted error,
                    ' such as GETSCANSETTING, becomes FatalError.
                    If LastError <> ESDKLIBERROR.NO_ERROR Then
                        Call GetLastOpenApiError()
                        Select Case LastError
                            Case ESDKLIBERROR.CONFLICT_AUTHDATA
                                m_ErrorCode = IExecutableTask.EErrorCode.BulkcopySourceAuth
                            Case ESDKLIBERROR.CONFLICT_AUTHSERVER
                                m_ErrorCode = IExecutableTask.EErrorCode.BulkCopySourceServerAuth
                            Case ESDKLIBERROR.USER_CANCEL
                                m_ErrorCode = IExecutableTask.EErrorCode.UserCancel
                            Case ESDKLIBERROR.CONNECT
                                m_ErrorCode = IExecutableTask.EErrorCode.TargetCnctFail
                            Case ESDKLIBERROR.LOGIN
                                m_ErrorCode = IExecutableTask.EErrorCode.TargetLoginFail
                            Case Else
                                m_ErrorCode = IExecutableTask.EErrorCode.FatalError
                        End Select
                    End If



                    'ログアウト
                    If AFTER_LOGIN_WAIT <> 0 Then
                        ' The same configured wait is applied on both sides of Logout.
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If
                    Call Logout()
                    If AFTER_LOGIN_WAIT <> 0 Then
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If

                    Try
                        ' The logger opened in the constructor is closed at the end of each load;
                        ' failures while closing are ignored so that they cannot replace the
                        ' result.
                        If Not myLogger Is Nothing Then
                            myLogger.Close()
                        End If
                    Catch ex As Exception

                    End Try
                Catch ex As Exception

                End Try

            End Try
        End Function

#End Region

        ''' <summary>
        ''' Each read converts the current m_ResultDevice to the V2.0 model afresh. The device and
        ''' its section data are converted by separate calls, and the converted section data is set
        ''' on the converted device.
        ''' </summary>
        Public Property Device As DRADEVIO.bt.psa.v2.DataObject.CDevice Implements IExecutableTask.Device
            Get
                Dim _ret = ConvertV41.UnityToUnity.V41toV20.CConvertDevice.DeviceToV20(m_ResultDevice)
                _ret.DeviceDataB02 = ConvertV41.UnityToUnity.V41toV20.CConvertDevice.DataDataToV20(m_ResultDevice.DeviceDataB02)
                Return _ret
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v2.DataObject.CDevice)

            End Set
        End Property

        ''' <summary>
        ''' Meaningful only after Execute; see TaskEnd.
        ''' </summary>
        Public ReadOnly Property ExecuteResult As Boolean Implements IExecutableTask.ExecuteResult
            Get
                Return m_ExecuteResult
            End Get
        End Property

        Public Property Parent As Form Implements IExecutableTask.Parent
            Get
                Return m_Parent
            End Get
            Set(ByVal Value As Form)
                m_Parent = Value
            End Set
        End Property


        ''' <summary>
        ''' Raised with False when a dialog opens and with True when progress resumes.
        ''' </summary>
        Public Event PauseProgress(ByVal obj As Boolean) Implements IExecutableTask.PauseProgress

        Public Event TaskEnd() Implements IExecutableTask.TaskEnd

        ''' <summary>
        ''' LoadDeviceInfo may replace this object with the one returned by a password dialog, and
        ''' it sets ConfirmedSsl on it. Reading it after Execute therefore gives the updated info.
        ''' </summary>
        Public Property DeviceManagementInfo As CDeviceManagementInfo Implements IExecutableTask.DeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
            Set(ByVal Value As CDeviceManagementInfo)
                m_DeviceManagementInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' Receives 10 from Execute and 20 to 100 from LoadDeviceInfo.
        ''' </summary>
        Public Event NextProgress(ByVal obj As Double) Implements IExecutableTask.NextProgress

        ''' <summary>
        ''' True as soon as any one of admin setting, authentication or address is to be loaded from
        ''' the device; the checks run in that order.
        ''' </summary>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean

            '管理情報を取得
            If (isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.AdminSetting)) Then
                Return True
            End If
            If (isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.Authentication)) Then
                Return True
            End If
            If (isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.Address)) Then

                Return True

            End If

            Return False

        End Function

        ''' <summary>
        ''' A function counts only when DoLoad is set and its option is Load; DoLoad alone is not
        ''' enough.
        ''' </summary>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _Function As CEnumDefine.EFunction) As Boolean

            Dim _loadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
            '管理情報を取得
            If _loadConfig.DoLoad AndAlso _loadConfig.LoadOption = v2.Plugin.InterfaceDefine.CEnumDefine.ELoadOption.Load Then
                Return True
            End If

            Return False

        End Function

        ''' <summary>
        ''' 進捗を一時停止する
        ''' </summary>
        Private Sub progressSuspend()
            'プログレスを一時停止
            RaiseEvent PauseProgress(False)
            'ダイアログは動作できるようにする
            m_Parent.Enabled = False
        End Sub

        ''' <summary>
        ''' 進捗を再開する
        ''' </summary>
        Private Sub progressResume()
            'プログレスを再開
            m_Parent.Enabled = True
            ' The parent form is re-enabled before listeners are told that progress has resumed.
            RaiseEvent PauseProgress(True)
        End Sub

        ''' <summary>
        ''' Changing this after construction does not affect the logger, which was opened with the
        ''' name given to the constructor.
        ''' </summary>
        Public Property LogFileName As String Implements IExecutableTask.LogFileName
            Get
                Return Me.m_LogFileName
            End Get
            Set(value As String)
                Me.m_LogFileName = value
            End Set
        End Property

        ''' <summary>
        ''' Set by LoadDeviceInfo; see the mapping in its Finally block.
        ''' </summary>
        Public Property ErrorCode As IExecutableTask.EErrorCode Implements IExecutableTask.ErrorCode
            Get
                Return Me.m_ErrorCode
            End Get
            Set(value As IExecutableTask.EErrorCode)
                Me.m_ErrorCode = value
            End Set
        End Property

        Public Property DeviceDataList As IDevice() Implements IExecutableTask.DeviceDataList
            Get
                If m_DeviceDataList Is Nothing Then
                    ' There are eleven slots, indexes 0 to 10. The list is built on first read and
                    ' kept, so later changes to m_ResultDevice show up only after the setter
                    ' replaces it with Nothing. Index 0 holds the V4.1 data itself; the rest are
                    ' conversions in the order below, which is not sorted by version. Versions
                    ' that DataConvertV41 reaches only through another one are converted from it.
                    ReDim m_DeviceDataList(10)
                    ' Slot 0 is a copy, so changes made through the list do not reach
                    ' m_ResultDevice.
                    m_DeviceDataList(0) = Me.m_ResultDevice.Copy()
                    '++++++++++
                    '+++++V4.0.1+++++
                    '++++++++++
                    Dim cgr0 = New DRADEVIO.bt.psa.v4.DataObjectV401.CDevice()
                    ' Each version is built in two steps: the device is converted, then its
                    ' DeviceDataB02 is converted separately and set on it.
                    cgr0 = ConvertV41.UnityToUnity.V41toV401.CConvertDevice.DeviceToV401(Me.m_ResultDevice).Copy()
                    cgr0.DeviceDataB02 = ConvertV41.UnityToUnity.V41toV401.CConvertDevice.DataDataToV401(Me.m_ResultDevice.DeviceDataB02).Copy()

                    m_DeviceDataList(1) = cgr0

                    '++++++++++
                    '+++++V3.4.5+++++
                    '++++++++++
                    Dim gr345 = New DRADEVIO.bt.psa.v4.DataObjectV345.CDevice()
                    gr345 = ConvertV41.UnityToUnity.V41toV345.CConvertDevice.DeviceToV345(Me.m_ResultDevice).Copy()
                    gr345.DeviceDataB02 = ConvertV41.UnityToUnity.V41toV345.CConvertDevice.DataDataToV345(Me.m_ResultDevice.DeviceDataB02).Copy()

                    m_DeviceDataList(2) = gr345

                    '++++++++++
                    '+++++V3.4+++++
                    '++++++++++
                    Dim cgr = New DRADEVIO.bt.psa.v4.DataObjectV34.CDevice()
                    cgr = ConvertV41.UnityToUnity.V41toV34.CConvertDevice.DeviceToV34(Me.m_ResultDevice).Copy()
                    cgr.DeviceDataB02 = ConvertV41.UnityToUnity.V41toV34.CConvertDevice.DataDataToV34(Me.m_ResultDevice.DeviceDataB02).Copy()

                    m_DeviceDataList(3) = cgr

                    '++++++++++
                    '+++++V3.2.2+++++
                    '++++++++++
                    Dim gr322 = New DRADEVIO.bt.psa.v4.DataObjectV322.CDevice()
                    gr322 = ConvertV41.UnityToUnity.V41toV322.CConvertDevice.DeviceToV322(Me.m_ResultDevice).Copy()
                    gr322.DeviceDataB02 = ConvertV41.UnityToUnity.V41toV322.CConvertDevice.DataDataToV322(Me.m_ResultDevice.DeviceDataB02).Copy()

                    m_DeviceDataList(4) = gr322

                    '++++++++++
                    '+++++V4.0+++++
                    '++++++++++
                    Dim gr2 = New DRADEVIO.bt.psa.v4.DataObjectV40.CDevice()
                    ' V4.0 is derived from the V3.4 object in slot 3, not from V4.1. The chain
                    ' runs V4.1 to V3.4 to V4.0 to V3.2.0 to V3.1.0.
                    gr2 = ConvertV41.UnityToUnity.V34toV40.CConvertDevice.DeviceToV40(cgr).Copy()
                    gr2.DeviceDataB02 = ConvertV41.UnityToUnity.V34toV40.CConvertDevice.DataDataToV40(cgr.DeviceDataB02).Copy()

                    m_DeviceDataList(5) = gr2

                    '++++++++++
                    '+++++V3.2.0+++++
                    '++++++++++
                    Dim gr1 = New DRADEVIO.bt.psa.v3.DataObjectV32.CDevice()
                    gr1 = ConvertV41.UnityToUnity.V40toV32.CConvertDevice.DeviceToV32(gr2).Copy()
                    gr1.DeviceDataB02 = ConvertV41.UnityToUnity.V40toV32.CConvertDevice.DataDataToV32(gr2.DeviceDataB02).Copy()

                    m_DeviceDataList(6) = gr1

                    '++++++++++
                    '+++++V3.1.0+++++
                    '++++++++++

                    Dim gr = New DRADEVIO.bt.psa.v3.DataObjectV31.CDevice()
                    gr = ConvertV41.UnityToUnity.V32toV31.CConvertDevice.DeviceToV31(gr1).Copy()
                    gr.DeviceDataB02 = ConvertV41.UnityToUnity.V32toV31.CConvertDevice.DataDataToV31(gr1.DeviceDataB02).Copy()
                    ' For V3.1 the abbreviation collection is converted again on its own from the
                    ' V3.2 data and replaces the one produced by DataDataToV31.
                    gr.DeviceDataB02.Address.AbbrCollection = ConvertV41.UnityToUnity.V32toV31.Address.CAbbr.Convert(gr1.DeviceDataB02.Address.AbbrCollection)

                    m_DeviceDataList(7) = gr
                    '++++++++++
                    '+++++V30+++++
                    '++++++++++

                    Dim gr_V30 = New DRADEVIO.bt.psa.v3.DataObjectV30.CDevice()
                    ' V3.0 is converted directly from V4.1 and starts the second chain, V3.0 to
                    ' V2.3 to V2.0. Its abbreviation collection is also converted separately.
                    gr_V30 = ConvertV41.UnityToUnity.V41toV30.CConvertDevice.DeviceToV30(Me.m_ResultDevice).Copy()
                    gr_V30.DeviceDataB02 = ConvertV41.UnityToUnity.V41toV30.CConvertDevice.DataDataToV30(Me.m_ResultDevice.DeviceDataB02).Copy()
                    gr_V30.DeviceDataB02.Address.AbbrCollection = ConvertV41.UnityToUnity.V41toV30.Address.CAbbr.Convert(Me.m_ResultDevice.DeviceDataB02.Address.AbbrCollection)

                    m_DeviceDataList(8) = gr_V30

                    '++++++++++
                    '+++++V2.3+++++
                    '++++++++++

                    Dim gr_V23 = New DRADEVIO.bt.psa.v2.DataObjectV23.CDevice()
                    gr_V23 = ConvertV41.UnityToUnity.V30toV23.CConvertDevice.DeviceToV23(gr_V30).Copy()
                    gr_V23.DeviceDataB02 = ConvertV41.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(gr_V30.DeviceDataB02).Copy()

                    m_DeviceDataList(9) = gr_V23

                    '++++++++++
                    '+++++V2.0+++++
                    '++++++++++

                    Dim gr_V20 = New DRADEVIO.bt.psa.v2.DataObject.CDevice()
                    ' V2.0 comes from the V2.3 object in slot 9 and uses the V2.3 converter
                    ' library rather than DataConvertV41.
                    gr_V20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DeviceToV20(gr_V23).Copy()
                    gr_V20.DeviceDataB02 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(gr_V23.DeviceDataB02).Copy()

                    m_DeviceDataList(10) = gr_V20

                End If
                Return Me.m_DeviceDataList
            End Get
            Set(value As IDevice())
                Me.m_DeviceDataList = value
            End Set
        End Property

        ''' <summary>
        ''' Searches m_DeviceDataList directly, so DeviceDataList must have been read or set first.
        ''' It returns the first entry whose Key equals the given key, or Nothing when none matches.
        ''' </summary>
        Public Function GetDevice(key As String) As IDevice Implements IExecutableTask.GetDevice
            For Each dev In m_DeviceDataList
                If dev.Key().Equals(key) Then
                    Return dev
                End If

            Next
            Return Nothing
        End Function
    End Class

End Namespace
