' Loads one device's detail information for the sequence runner, either by reading the device over
' its API or by only checking that the admin login works. Execute reads the locally cached device
' and uses the per-function load settings to pick one of those two paths. LoadDeviceInfo connects,
' confirms SSL, logs in, runs the Get* steps and then invokes by reflection the API method names
' they leave in a list, before loading boxes and logging out. Password, connection and SSL dialogs
' run on the UI thread through m_ParentForm.Invoke, with progress paused around them and the
' answer passed back in myDialogResult. The merged result is read from Device, and the outcome
' from ExecuteResult and LastErrorInfo.
Imports CommonSTD.BaseInfo
Imports DRADEVIO.bt.psa.v4.SdkLibV64.Gui
Imports DRADEVIO.bt.psa.v4.SdkLibV64.ComSequence
Imports DRADEVIO.bt.psa.v4.DataObjectV64
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.SdkLibV64.Converter

Namespace SdkLibV64.ComSequence
    ''' <summary>
    ''' Parent must be set before Execute whenever a dialog can appear, because every dialog is
    ''' shown through m_ParentForm.Invoke and owned by that form.
    ''' </summary>
    Public Class CDetailInfoLoadSequence
        Inherits CSdkSequence
        Implements IComExecutable

#Region "/* 変数 */"

        'MFP情報
        Private m_ResultDevice As CDevice
        ''' <summary>
        ''' Key passed to both the local cache load and the cache save, so the same key must be used
        ''' across runs for the cache to be read back.
        ''' </summary>
        Private m_CryptoKey As String
        ''' <summary>
        ''' When True and the admin password is not saved, Execute asks for it before anything is
        ''' loaded.
        ''' </summary>
        Private m_ConfirmPassword As Boolean                 'パスワードの確認を行うかを識別するフラグ
        ''' <summary>
        ''' When True, LoadDeviceInfo asks the user to accept either the device certificate (SSL on)
        ''' or an unencrypted connection (SSL off) before logging in.
        ''' </summary>
        Private m_ConfirmSsl As Boolean
        ''' <summary>
        ''' Forces the online load even when the load settings would not need it, and makes every
        ''' optional section of the result be replaced by freshly loaded data.
        ''' </summary>
        Private m_Reload As Boolean = False
        ''' <summary>
        ''' Name of the reflected API method being run, kept so that a failing step can be recorded
        ''' in m_LastErrorApi.
        ''' </summary>
        Private m_CurrentApiName As String                   '現在実行中のAPI名

#End Region

#Region "エラークラス依存"
        Public Event OnProgress(ByVal percentage As Integer)

        ''' <summary>
        ''' Set True only by a successful online load or by a passed admin check; every other path
        ''' leaves it False.
        ''' </summary>
        Private m_ExecuteResult As Boolean

        ''' <summary>
        ''' Owner of every dialog and the control whose Invoke moves dialog display onto the UI
        ''' thread; it is set only through the Parent setter.
        ''' </summary>
        Private m_ParentForm As Form

#End Region

        ''' <summary>
        ''' Only stores its arguments; the device and its load settings come later through
        ''' DeviceManagementInfo, and nothing connects until Execute is called.
        ''' </summary>
        Public Sub New(ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String, ByVal _ConfirmPassword As Boolean, ByVal _ConfirmSsl As Boolean _
                       , ByVal _Reload As Boolean)

            MyBase.New(_LogFolder, _DataFolder)

            m_CryptoKey = _CryptoKey
            m_ConfirmPassword = _ConfirmPassword
            m_ConfirmSsl = _ConfirmSsl
            m_Reload = _Reload
        End Sub

        ''' <summary>
        ''' MFP情報取得シーケンス
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Execute() Implements IComExecutable.Execute
            ' Every exit from this block, including the early Exit Sub cases, runs the Finally,
            ' which raises TakEnd and sets progress to 100.
            Try
                System.Windows.Forms.Application.DoEvents()
                RaiseEvent NextProgress(10)

                ' An empty status clears any device status text left over from an earlier run.
                RaiseEvent NextDevice("")

                'パスワードの確認を行う場合
                If m_ConfirmPassword = True Then

                    ' The prompt only appears when the admin password is not saved; a Cancel ends
                    ' the run with USER_CANCEL before the cache is even read.
                    If Not m_DeviceManagementInfo.AdminInfo.SavePassword Then

                        frmAdminPasswordInputView = New AdminPasswordInputView()
                        myDialogResult = Windows.Forms.DialogResult.None
                        frmAdminPasswordInputView.DeviceManagementInfo = m_DeviceManagementInfo
                        '一次停止
                        progressSuspend()


                        ' Invoke blocks this worker thread until the dialog closes, so
                        ' myDialogResult holds the user's answer when the next line reads it.
                        m_ParentForm.Invoke(New showMessageDelegate(AddressOf showAdminPasswordInputView))

                        If myDialogResult = Windows.Forms.DialogResult.Cancel Then
                            '再開
                            progressResume()
                            LastError = ESDKLIBERROR.USER_CANCEL
                            m_LastError = ESDKLIBERROR.USER_CANCEL
                            frmAdminPasswordInputView.Dispose()
                            Exit Sub
                        Else
                            ' The dialog's copy of the management info, which now holds the
                            ' entered password, replaces the old one and is used for the later
                            ' connect and login.
                            m_DeviceManagementInfo = frmAdminPasswordInputView.DeviceManagementInfo
                            frmAdminPasswordInputView.Dispose()
                        End If

                        '再開
                        progressResume()

                    End If

                End If

                '現在保存されているMFP情報の取得
                m_targetDevice = CLocalFileConctol.LoadLocalFile(m_DataFolder, m_DeviceManagementInfo, m_CryptoKey)


                ' With no cached file, an empty device is used, so a first run merges into blank
                ' data.
                If (m_targetDevice Is Nothing) Then
                    m_targetDevice = New CDevice
                End If

                ' An empty Installed value means the HDD state is unknown and is treated as
                ' installed. LoadDeviceInfo later compares this state with freshly loaded data to
                ' detect that an HDD was removed.
                If String.IsNullOrEmpty(m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.Installed) Then
                    m_HddState = True
                Else
                    m_HddState = m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled
                End If

                'MFP情報の取得
                Me.m_ResultDevice = m_targetDevice.Copy()

                ' Cleared first so the failure branch below can tell whether a lower step already
                ' set a specific error.
                m_LastError = ESDKLIBERROR.NO_ERROR
                ' IsOnlyGetFromLastUpdate is False when any function loads from the device and
                ' also when no function loads at all, so both cases take the online load path.
                If m_Reload _
                    OrElse Not IsOnlyGetFromLastUpdate(m_DeviceManagementInfo) Then

                    ' m_ResultDevice already holds a copy of the cached device, so only the
                    ' sections copied below are replaced with fresh data.
                    m_ExecuteResult = LoadDeviceInfo()

                    'MFP情報の取得に成功した場合
                    If m_ExecuteResult Then

                        '管理者・認証関連
                        m_ResultDevice.AdminDeviceInfo = m_targetDevice.AdminDeviceInfo.Copy()
                        ' Admin device info and the admin settings are always replaced after a
                        ' successful load, whatever the per-function settings are.
                        m_ResultDevice.DeviceDataB02.DeviceAdminSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy()

                        If m_Reload _
                        OrElse isLoadFromDevice(m_DeviceManagementInfo, CEnumDefine.EFunction.AUTHENTICATION_SETTING) Then    '機器認証

                            ' Replaces only the authentication settings; if user authentication is
                            ' also loaded from the device, the whole Authentication block copied
                            ' next replaces this one again.
                            m_ResultDevice.DeviceDataB02.Authentication.AuthSetting = m_targetDevice.DeviceDataB02.Authentication.AuthSetting.Copy()

                        End If

                        '認証ユーザー
                        If m_Reload _
                        OrElse isLoadFromDevice(m_DeviceManagementInfo, CEnumDefine.EFunction.USER_AUTHENTICATION) Then

                            ' Copies the whole Authentication object, users included, from the
                            ' freshly loaded device.
                            m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy()

                        End If

                        '宛先関連
                        If m_Reload _
                        OrElse isLoadFromDevice(m_DeviceManagementInfo, CEnumDefine.EFunction.ADDRESSBOOK) Then

                            '宛先帳を上書き・Ftp、Compなどの行数の変更で必要
                            m_ResultDevice.DeviceDataB02.Address = m_targetDevice.DeviceDataB02.Address.Copy()

                            ' These two permanent settings are copied together with the address
                            ' book.
                            m_ResultDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.FileListStamp = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.FileListStamp
                            m_ResultDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.HeaderFooterInf = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.HeaderFooterInf

                        End If

                        ' Box data and DeviceData are always taken from the fresh load. DeviceData
                        ' is a copy of the fresh DeviceDataB02, not of the merged one built above.
                        m_ResultDevice.DeviceDataB02.DeviceBox = m_targetDevice.DeviceDataB02.DeviceBox.Copy()
                        m_ResultDevice.DeviceData = m_targetDevice.DeviceDataB02.Copy()

                        ' The cache is written from m_targetDevice, the fresh load, and not from
                        ' the merged m_ResultDevice.
                        CLocalFileConctol.SaveToCacheFile(m_targetDevice, m_DataFolder, m_DeviceManagementInfo, m_CryptoKey)
                    Else
                        'Deviceの情報取得失敗時lasterror
                        If m_LastError = ESDKLIBERROR.NO_ERROR Then
                            ' A failure that set no error code is reported as UNKNOWN;
                            ' m_ExecuteResult stays False.
                            m_LastError = ESDKLIBERROR.UNKNOWN
                        End If
                        Exit Sub
                    End If

                Else

                    '管理者情報の作成
                    If Not ConfirmAdmin() Then
                        ' On a failed admin check, ConfirmAdmin has already set the error and
                        ' m_ResultDevice still holds the cached copy.
                        Exit Sub
                    End If

                    ' On this path nothing is read from the device, so Device returns the cached
                    ' copy that was taken before the branch.
                    m_ExecuteResult = True
                End If

            Catch ex As Threading.ThreadAbortException

                'ログアウト処理
                Try
                    ' When the worker thread is aborted, a logout is tried, and any error from it
                    ' is ignored so that the abort is still recorded as a user cancel below.
                    Call Logout()
                Catch ex1 As Exception
                End Try

                'ログ出力後処理
                Try

                Catch ex1 As Exception

                End Try
                m_ExecuteResult = False

                m_LastError = ESDKLIBERROR.USER_CANCEL

            Catch ex As Exception
                ' Keeps any error code already set by a lower step and only fills in UNKNOWN when
                ' none was set.
                If Not m_ExecuteResult AndAlso m_LastError = ESDKLIBERROR.NO_ERROR Then
                    m_LastError = ESDKLIBERROR.UNKNOWN
                End If

            Finally

                RaiseEvent TakEnd()

                RaiseEvent NextProgress(100)

            End Try
        End Sub


        ''' <summary>
        ''' Returns False as soon as any of the three functions is set to load from the device.
        ''' Otherwise it returns True only if at least one of them has DoLoad set. Example: address
        ''' book DoLoad=True with a non-device option and the other two DoLoad=False gives True; all
        ''' three DoLoad=False gives False.
        ''' </summary>
        Private Function IsOnlyGetFromLastUpdate(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean

            ' 最新に更新する場合はデバイスから取得しない

            Dim myIsOnlyGetLastUpdate As Boolean = True

            'AddressBook
            Dim _LoadConfig As CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.ADDRESSBOOK)
            ' A load from the device ends the check at once with False.
            If _LoadConfig.DoLoad = True AndAlso _LoadConfig.LoadOption = CEnumDefine.ELoadOption.LoadFromDevice Then
                Return False
            Else
                ' The result is replaced here, not combined, so the True it started with never
                ' counts; from here on it is the OR of the DoLoad flags checked so far.
                myIsOnlyGetLastUpdate = _LoadConfig.DoLoad
            End If

            ' user auth info
            _LoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.USER_AUTHENTICATION)
            If _LoadConfig.DoLoad = True AndAlso _LoadConfig.LoadOption = CEnumDefine.ELoadOption.LoadFromDevice Then
                Return False
            Else
                myIsOnlyGetLastUpdate = myIsOnlyGetLastUpdate Or _LoadConfig.DoLoad
            End If

            ' Permanent
            _LoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.AUTHENTICATION_SETTING)
            If _LoadConfig.DoLoad = True AndAlso _LoadConfig.LoadOption = CEnumDefine.ELoadOption.LoadFromDevice Then
                Return False
            Else
                myIsOnlyGetLastUpdate = myIsOnlyGetLastUpdate Or _LoadConfig.DoLoad
            End If

            Return myIsOnlyGetLastUpdate

        End Function

        ''' <summary>
        ''' 機器情報を取得する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function LoadDeviceInfo() As Boolean

            ' Filled with API method names by the Get* calls below and run by reflection after
            ' them, so those calls must finish before the run loop.
            Dim myApiList As New Specialized.StringCollection

            If m_targetDevice Is Nothing Then
                m_targetDevice = New CDevice
            End If

            Dim myNowExcuting_AddHandler As System.Reflection.MethodInfo
            Dim myNowExcuting_HandlerArguments As Object()
            Dim myNowExcuting_HandlerDelegate As [Delegate]
            Dim myNowExcuting_EventInfo As System.Reflection.EventInfo
            Dim myAddHandlerMethod As System.Reflection.MethodInfo
            Dim myCurrentTypeName As System.Type
            Dim myMethodInfo As System.Reflection.MethodInfo
            Dim myBoolValue As Object
            Dim myRet As Boolean
            Dim myHandlerType As Type
            Dim i As Integer
            Dim myApiIndex As Integer

            RaiseEvent NextProgress(20)

            'デバイスへの接続処理
            Try

                ' This flag is read before any dialog can replace m_DeviceManagementInfo, so it
                ' keeps the original SSL setting.
                Dim myIsSSL As Boolean = m_DeviceManagementInfo.OpenApiInfo.SSLOn

                ' A failed connect gets one recovery, and only for a password mismatch: the user
                ' edits the communication settings and the connect is tried exactly once more.
                If Not Me.Connect(m_DeviceManagementInfo) Then

                    'Openapiのパスワードと管理者パスワード不一致の場合
                    If COapError.PasswordMismatch.Equals(m_Fault.detail.Result.ErrorDetails) Then
                        ' myDialogResult is reset to None before each dialog so that an answer
                        ' from an earlier dialog can never be read as this one's.
                        Me.frmCommunicationSetting = New FCommunicationSetting
                        myDialogResult = Windows.Forms.DialogResult.None
                        Me.frmCommunicationSetting.DeviceManagementInfoData = m_DeviceManagementInfo
                        '一次停止
                        progressSuspend()

                        m_ParentForm.Invoke(New showMessageDelegate(AddressOf ShowCommunicationSettingDialog))

                        If Me.myDialogResult = Windows.Forms.DialogResult.Cancel Then
                            '再開
                            progressResume()
                            Me.frmCommunicationSetting.Dispose()
                            Me.LastError = ESDKLIBERROR.USER_CANCEL
                            Return False
                        End If

                        '再開
                        progressResume()
                        '入力された値をコピー
                        m_DeviceManagementInfo = frmCommunicationSetting.DeviceManagementInfoData
                        Me.frmCommunicationSetting.Dispose()

                        If Not Me.Connect(m_DeviceManagementInfo) Then
                            Me.LastError = ESDKLIBERROR.CONNECT
                            Return False
                        End If

                    Else
                        m_LastError = ESDKLIBERROR.CONNECT
                        Return False

                    End If

                End If

                ' Certificate details come from m_Req after the connect, so this check must come
                ' after Connect. It also fills TbsCertificateInf on the target device, which the
                ' HDD-removal reset later keeps.
                If m_ConfirmSsl Then
                    If m_DeviceManagementInfo.OpenApiInfo.SSLOn Then
                        Me.frmSSLWarning = New FSSLWarning

                        myDialogResult = Windows.Forms.DialogResult.None
                        '一次停止
                        progressSuspend()

                        Me.frmSSLWarning.DeviceName = Me.m_DeviceManagementInfo.RegisterName
                        Me.frmSSLWarning.DeviceIPAddress = Me.m_DeviceManagementInfo.HostAddress
                        Me.frmSSLWarning.ModelName = Me.m_DeviceManagementInfo.ModelName
                        Me.frmSSLWarning.GroupName = Me.m_DeviceManagementInfo.GroupName

                        '証明書情報の設定

                        Me.m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Issuer = m_Req.Certificate.Issuer
                        Me.m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Subject = m_Req.Certificate.Subject
                        Me.m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Validity.notBefore = m_Req.Certificate.GetEffectiveDateString()
                        Me.m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Validity.notAfter = m_Req.Certificate.GetExpirationDateString()

                        Me.frmSSLWarning.Issuer = Me.m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Issuer
                        Me.frmSSLWarning.Subject = Me.m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Subject
                        Me.frmSSLWarning.Term = Me.m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Validity.GetTerm

                        m_ParentForm.Invoke(New showMessageDelegate(AddressOf showSSLFrmMessage))

                        ' Only Yes accepts the certificate and marks it as confirmed in the
                        ' management info; any other answer disposes the dialog and ends with
                        ' USER_CANCEL.
                        If myDialogResult = Windows.Forms.DialogResult.Yes Then
                            Me.m_DeviceManagementInfo.OpenApiInfo.ConfirmedSsl = True
                        Else
                            Me.frmSSLWarning.Dispose()
                            Me.frmSSLWarning = Nothing
                            '再開
                            progressResume()
                            Me.LastError = ESDKLIBERROR.USER_CANCEL
                            Return False
                        End If
                        Me.frmSSLWarning.Dispose()
                        Me.frmSSLWarning = Nothing

                        '再開
                        progressResume()
                    ElseIf m_ConfirmSsl AndAlso Not m_DeviceManagementInfo.OpenApiInfo.SSLOn Then

                        progressSuspend()

                        ' Here the dialog is disposed right after it closes; only OK continues the
                        ' load.
                        Me.frmSSLNone_Warning = New FSSLNone
                        myDialogResult = Windows.Forms.DialogResult.None

                        Me.frmSSLNone_Warning.RegisterName = Me.m_DeviceManagementInfo.RegisterName
                        Me.frmSSLNone_Warning.IpAddress = Me.m_DeviceManagementInfo.HostAddress
                        Me.frmSSLNone_Warning.GroupName = Me.m_DeviceManagementInfo.GroupName
                        Me.frmSSLNone_Warning.ModelName = Me.m_DeviceManagementInfo.ModelName

                        m_ParentForm.Invoke(New showMessageDelegate(AddressOf ShowSSLNone_WarningMessage))
                        Me.frmSSLNone_Warning.Dispose()
                        Me.frmSSLNone_Warning = Nothing

                        If myDialogResult <> Windows.Forms.DialogResult.OK Then
                            progressResume()
                            Me.LastError = ESDKLIBERROR.USER_CANCEL
                            Return False
                        End If

                        progressResume()

                    End If
                End If



                'パスワードの確認を行う場合
                For i = 0 To 1

                    ' Two login attempts at most: after the first failure the user re-enters the
                    ' password, and a second failure ends the load with LOGIN. Cancelling the
                    ' prompt ends it with USER_CANCEL.
                    If Me.Login() Then
                        '問題なし
                        Exit For

                    Else
                        If i = 1 Then
                            LastError = ESDKLIBERROR.LOGIN

                            Return False
                        Else
                            frmAdminPasswordInputView = New AdminPasswordInputView()
                            myDialogResult = Windows.Forms.DialogResult.None
                            frmAdminPasswordInputView.DeviceManagementInfo = m_DeviceManagementInfo

                            '一次停止
                            progressSuspend()


                            m_ParentForm.Invoke(New showMessageDelegate(AddressOf showAdminPasswordInputView))

                            If myDialogResult = Windows.Forms.DialogResult.Cancel Then
                                '再開
                                progressResume()
                                LastError = ESDKLIBERROR.USER_CANCEL
                                frmAdminPasswordInputView.Dispose()
                                Return False

                            End If

                            'パスワードの上書き
                            m_DeviceManagementInfo = frmAdminPasswordInputView.DeviceManagementInfo
                            frmAdminPasswordInputView.Dispose()

                            '再開
                            progressResume()
                        End If
                    End If

                Next

                ' When AFTER_LOGIN_WAIT is nonzero, the worker sleeps that many milliseconds after
                ' login before the first API call.
                If AFTER_LOGIN_WAIT <> 0 Then
                    Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                End If

                GetSupportMessage()
                GetWsdlInf()

                'HDDが取り外された場合は、証明書情報以外を初期化する
                If GetDeviceInfo_Option() _
                    AndAlso Not String.IsNullOrEmpty(m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.Installed) _
                    AndAlso m_HddState _
                    AndAlso Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled Then

                    Dim myNewDevice As New CDevice
                    myNewDevice.AdminDeviceInfo.TbsCertificateInf = m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Copy()
                    m_targetDevice = myNewDevice.Copy()
                End If

                ' Progress is raised at fixed steps (20, 30, 50, 80, 90, then 95 per API call)
                ' rather than computed from the work done.
                RaiseEvent NextProgress(30)

                '管理者情報共通
                If Not GetAdminDataCommon(myApiList) Then
                    Return False
                End If

                '管理者情報
                Dim myAdminLoadConfig As CLoadConfig = m_DeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.AUTHENTICATION_SETTING)
                If myAdminLoadConfig.DoLoad AndAlso myAdminLoadConfig.LoadOption = CEnumDefine.ELoadOption.LoadFromDevice AndAlso Not GetAdminData(myApiList) Then
                    Return False
                End If

                RaiseEvent NextProgress(50)

                '認証ユーザー
                Dim myAuthLoadConfig As CLoadConfig = m_DeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.USER_AUTHENTICATION)
                If myAuthLoadConfig.DoLoad AndAlso myAuthLoadConfig.LoadOption = CEnumDefine.ELoadOption.LoadFromDevice AndAlso Not GetAuthData(myApiList) Then
                    Return False
                End If

                RaiseEvent NextProgress(80)

                '宛先
                Dim myAddressLoadConfig As CLoadConfig = m_DeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.ADDRESSBOOK)
                If myAddressLoadConfig.DoLoad AndAlso myAddressLoadConfig.LoadOption = CEnumDefine.ELoadOption.LoadFromDevice AndAlso Not GetAddressData(myApiList) Then
                    Return False
                End If

                RaiseEvent NextProgress(90)

                '実行中状態の通知先を登録
                myCurrentTypeName = Me.GetType()
                ' Adds OnNextDevice, by reflection, as a handler for the event named
                ' NowExcutingStatus on the runtime type, so status text raised there is passed on
                ' as NextDevice while the API methods run.
                myNowExcuting_EventInfo = myCurrentTypeName.GetEvent("NowExcutingStatus")
                myHandlerType = myNowExcuting_EventInfo.EventHandlerType
                ' GetMethod with a name alone finds only public methods, which is why OnNextDevice
                ' is Public.
                myAddHandlerMethod = GetType(CDetailInfoLoadSequence).GetMethod("OnNextDevice")
                myNowExcuting_HandlerDelegate = [Delegate].CreateDelegate(myHandlerType, Me, myAddHandlerMethod)
                myNowExcuting_AddHandler = myNowExcuting_EventInfo.GetAddMethod()
                myNowExcuting_HandlerArguments = New Object() {myNowExcuting_HandlerDelegate}
                myNowExcuting_AddHandler.Invoke(Me, myNowExcuting_HandlerArguments)

                'APIの実行
                For myApiIndex = 0 To myApiList.Count - 1
                    RaiseEvent NextProgress(95)

                    m_CurrentApiName = myApiList(myApiIndex)
                    ' Each name must be a public method on the runtime type that takes no
                    ' parameters, since it is invoked with Nothing as its arguments.
                    myMethodInfo = myCurrentTypeName.GetMethod(m_CurrentApiName)
                    myBoolValue = myMethodInfo.Invoke(Me, Nothing)
                    ' A Nothing return leaves myRet unchanged; if the first method returns
                    ' Nothing, myRet is still False and the load stops there.
                    If myBoolValue IsNot Nothing Then
                        myRet = Convert.ToBoolean(myBoolValue)
                    End If

                    If Not myRet Then
                        ' The failing method's name is kept so that callers can tell which API
                        ' call stopped the load.
                        m_LastErrorApi = m_CurrentApiName
                        Return False
                    End If
                Next

                'ボックス情報
                If Not GetBoxData(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) Then
                    Return False
                End If

                ' Its result is ignored; it only rewrites card type values in the loaded data.
                UpdateCardTypeForMnvZeus5th()

                ' Box names can only be written into address entries after GetBoxData has filled
                ' UserBoxList, so this must stay after the box load.
                If myAddressLoadConfig.DoLoad AndAlso myAddressLoadConfig.LoadOption = CEnumDefine.ELoadOption.LoadFromDevice Then
                    CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.AbbrCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                End If

                Return True

            Catch ex As Exception

            Finally

                ' The Finally also runs after Return True, so every exit reports progress 100,
                ' logs out and closes the logger. An exception caught above ends with the default
                ' return value False.
                Try
                    RaiseEvent NextProgress(100)
                    '失敗している場合、エラーを取得する
                    If LastError <> ESDKLIBERROR.NO_ERROR Then
                        ' An error detail from the API is fetched only when LastError shows a
                        ' failure.
                        Me.GetLastOpenApiError()
                    End If

                    If AFTER_LOGIN_WAIT <> 0 Then
                        Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If

                    'ログアウト処理
                    Call Me.Logout()

                    If AFTER_LOGIN_WAIT <> 0 Then
                        Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If
                    Try
                        If myLogger IsNot Nothing Then
                            myLogger.Close()
                        End If
                    Catch ex As Exception

                    End Try

                    ' Every cleanup step sits inside this outer Try, so a failed logout or logger
                    ' close never replaces the function's own result.
                    System.GC.Collect()
                Catch ex As Exception

                End Try

            End Try

        End Function

        Public Property Device() As CDevice Implements IComExecutable.Device

            Get
                ' After a successful online load this is the merged device; otherwise it is the
                ' cached copy, or Nothing if Execute has not run.
                Return m_ResultDevice
            End Get
            Set(ByVal value As CDevice)
                m_ResultDevice = value
            End Set

        End Property

        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                Return m_ExecuteResult
            End Get
        End Property

        Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                If m_Fault Is Nothing Then
                    ' -1 means no fault is recorded; otherwise the fault code string is converted
                    ' to an Integer.
                    Return -1
                End If
                Return CInt(m_Fault.faultcode)
            End Get
            Set(ByVal value As Integer)
                m_Fault.faultcode = CStr(value)
            End Set
        End Property

        Public Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                ' Error code of the last run, as set by Execute and its helpers.
                Return m_LastError
            End Get
            Set(ByVal value As ESDKLIBERROR)
                m_LastError = value
            End Set

        End Property

        Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                If m_Fault Is Nothing Then
                    ' An empty string when no fault is recorded.
                    Return ""
                End If

                Return m_Fault.faultstring
            End Get
            Set(ByVal Value As String)
                m_Fault.faultstring = Value
            End Set
        End Property
        Public Property Parent() As Form Implements IComExecutable.Parent
            Get
                ' The getter returns whichever form is active at the time, not the form stored by
                ' the setter; dialogs always use the stored m_ParentForm.
                Return Form.ActiveForm
            End Get
            Set(ByVal value As Form)
                m_ParentForm = value
            End Set
        End Property

        ''' <summary>
        ''' Raised with False to pause the caller's progress display while a dialog is open and with
        ''' True to resume it.
        ''' </summary>
        Public Event PauseProgress(ByVal progressRun As Boolean) Implements IComExecutable.PauseProgress

        ''' <summary>
        ''' Raised once at the end of each Execute call, whether it succeeded, failed or was
        ''' cancelled.
        ''' </summary>
        Public Event TakEnd() Implements IComExecutable.TakEnd

        Public Property DeviceManagementInfo() As CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                ' Dialogs in this class can replace this object with an edited copy, so read it
                ' again after Execute to get the entered password or settings.
                Return Me.m_DeviceManagementInfo
            End Get
            Set(ByVal value As CDeviceManagementInfo)
                Me.m_DeviceManagementInfo = value
            End Set
        End Property


        Public Event NextProgress(ByVal percentage As Double) Implements IComExecutable.NextProgress

        'デバイスから読み込むか？
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean
            '必要な情報読み込む場合は、true
            If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.ADDRESSBOOK) Then
                Return True
            End If

            If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.USER_AUTHENTICATION) Then
                Return True
            End If

            If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.AUTHENTICATION_SETTING) Then
                Return True
            End If
            Return False
        End Function

        'デバイスから読み込むか？
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _Function As CEnumDefine.EFunction) As Boolean
            ' Both conditions are needed: DoLoad must be set and the option must be
            ' LoadFromDevice; any other option counts as not loading from the device.
            Dim myLoadConfig As CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
            If myLoadConfig.DoLoad = True AndAlso myLoadConfig.LoadOption = CEnumDefine.ELoadOption.LoadFromDevice Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Every dialog is bracketed by this call and progressResume, including the paths where the
        ''' dialog is cancelled.
        ''' </summary>
        Private Sub progressSuspend()
            RaiseEvent PauseProgress(False)
        End Sub

        Private Sub progressResume()
            RaiseEvent PauseProgress(True)
        End Sub

        Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                ' An empty string when no logger exists; the name stays readable after the logger
                ' is closed at the end of a load.
                If myLogger Is Nothing Then
                    Return ""
                End If
                Return Me.myLogger.FileName
            End Get
        End Property


        ''' <summary>
        ''' Only checks the connection and the admin login, with the same password-mismatch and
        ''' retry dialogs as LoadDeviceInfo, and logs out again in Finally. It reads no device data
        ''' and replaces m_targetDevice with an empty device.
        ''' </summary>
        Public Function ConfirmAdmin() As Boolean

            m_targetDevice = New CDevice

            Me.LastError = ESDKLIBERROR.NO_ERROR

            Me.m_DeviceManagementInfo = m_DeviceManagementInfo


            Try
                'デバイスへの接続処理
                If Not Me.Connect(m_DeviceManagementInfo) Then

                    'Openapiのパスワードと管理者パスワード不一致の場合
                    If COapError.PasswordMismatch.Equals(m_Fault.detail.Result.ErrorDetails) Then
                        Me.frmCommunicationSetting = New FCommunicationSetting
                        myDialogResult = Windows.Forms.DialogResult.None
                        Me.frmCommunicationSetting.DeviceManagementInfoData = m_DeviceManagementInfo
                        '一次停止
                        progressSuspend()

                        m_ParentForm.Invoke(New showMessageDelegate(AddressOf ShowCommunicationSettingDialog))

                        If Me.myDialogResult = Windows.Forms.DialogResult.Cancel Then
                            '再開
                            progressResume()
                            Me.frmCommunicationSetting.Dispose()
                            Me.LastError = ESDKLIBERROR.USER_CANCEL
                            Return False
                        End If

                        '再開
                        progressResume()
                        '入力された値をコピー
                        m_DeviceManagementInfo = frmCommunicationSetting.DeviceManagementInfoData
                        Me.frmCommunicationSetting.Dispose()

                        If Not Me.Connect(m_DeviceManagementInfo) Then
                            Me.LastError = ESDKLIBERROR.CONNECT
                            Return False
                        End If

                    Else
                        m_LastError = ESDKLIBERROR.CONNECT
                        Return False

                    End If
                End If

                'パスワードの確認を行う場合
                Dim myCount As Integer
                ' The same two-attempt login as LoadDeviceInfo: one re-entry of the password after
                ' the first failure, then LOGIN on the second failure.
                For myCount = 0 To 1

                    If Me.Login() Then

                        'PASSWORD OK
                        Exit For

                    Else

                        'パスワードの上書き
                        If myCount = 1 Then
                            LastError = ESDKLIBERROR.LOGIN
                            Return False
                        Else

                            frmAdminPasswordInputView = New AdminPasswordInputView()
                            myDialogResult = Windows.Forms.DialogResult.None
                            frmAdminPasswordInputView.DeviceManagementInfo = m_DeviceManagementInfo


                            '一次停止
                            progressSuspend()


                            m_ParentForm.Invoke(New showMessageDelegate(AddressOf showAdminPasswordInputView))

                            If myDialogResult = Windows.Forms.DialogResult.Cancel Then
                                '再開
                                progressResume()
                                LastError = ESDKLIBERROR.USER_CANCEL
                                frmAdminPasswordInputView.Dispose()
                                Return False
                            Else
                                m_DeviceManagementInfo = frmAdminPasswordInputView.DeviceManagementInfo
                                frmAdminPasswordInputView.Dispose()
                            End If

                            '再開
                            progressResume()

                        End If

                    End If


                Next

                If AFTER_LOGIN_WAIT <> 0 Then
                    Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                End If

                Return True

            Catch ex As Exception
                ' An exception falls through to the default return value False, with UNKNOWN set
                ' only when no specific error was recorded.
                If m_LastError = ESDKLIBERROR.NO_ERROR Then
                    m_LastError = ESDKLIBERROR.UNKNOWN
                End If

            Finally

                Try

                    'ログアウト処理
                    Call Me.Logout()

                    If AFTER_LOGIN_WAIT <> 0 Then
                        Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If

                    Try
                        If myLogger IsNot Nothing Then
                            myLogger.Close()
                        End If
                    Catch ex As Exception

                    End Try

                Catch ex As Exception

                End Try

            End Try

        End Function

#Region "画面"
        ''' <summary>
        ''' Dialogs and their result are kept in fields because the show methods run on the UI
        ''' thread through Invoke and cannot return values to the worker thread.
        ''' </summary>
        Private frmSSLWarning As FSSLWarning
        Private frmAdminPasswordInputView As AdminPasswordInputView
        Private frmCommunicationSetting As FCommunicationSetting
        Private myDialogResult As Windows.Forms.DialogResult
        Private frmSSLNone_Warning As FSSLNone

        ''' <summary>
        ''' A parameterless delegate type so that the show methods can be passed to Control.Invoke.
        ''' </summary>
        Public Delegate Sub showMessageDelegate()

        ''' <summary>
        ''' SSL警告出力
        ''' </summary>
        ''' <term></term>
        ''' <remarks></remarks>
        Private Sub showSSLFrmMessage()
            ' ShowDialog is modal and owned by m_ParentForm; the answer is stored in the shared
            ' field for the worker thread to read after Invoke returns.
            Me.myDialogResult = Me.frmSSLWarning.ShowDialog(m_ParentForm)
        End Sub

        Private Sub showAdminPasswordInputView()
            Me.myDialogResult = Me.frmAdminPasswordInputView.ShowDialog(m_ParentForm)
        End Sub

        Private Sub ShowCommunicationSettingDialog()
            Me.myDialogResult = Me.frmCommunicationSetting.ShowDialog(m_ParentForm)
        End Sub

        Private Sub ShowSSLNone_WarningMessage()
            Me.myDialogResult = Me.frmSSLNone_Warning.ShowDialog(m_ParentForm)
        End Sub

        Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice
        ''' <summary>
        ''' Public so that LoadDeviceInfo can find it by name through GetMethod and add it as a
        ''' handler for NowExcutingStatus; it raises NextDevice with the same status text.
        ''' </summary>
        Public Sub OnNextDevice(ByVal sStatus As String)

            RaiseEvent NextDevice(sStatus)

        End Sub

        ''' <summary>
        ''' Only calls the base WsdlExtractZip and does not connect to the device.
        ''' </summary>
        Public Sub ExtractforLacal()
            'Wsdlの解凍
            Me.WsdlExtractZip()

        End Sub

        ''' <summary>
        ''' E_Public until the write-only property below sets another value.
        ''' </summary>
        Private myBoxDeleteOption As CSdkSequence.EUserBoxDeleteOption = CSdkSequence.EUserBoxDeleteOption.E_Public
        Public WriteOnly Property BoxDeleteOption() As CSdkSequence.EUserBoxDeleteOption
            Set(ByVal value As CSdkSequence.EUserBoxDeleteOption)
                myBoxDeleteOption = value
            End Set
        End Property

        ''' <summary>
        ''' Replaces the card type value "ExtraCardType_143" with "Multiple", first in the device
        ''' card authentication setting and then in each user's auth data. Users without auth data
        ''' are skipped. There is no Return statement, so the function always returns the default
        ''' False.
        ''' </summary>
        Private Function UpdateCardTypeForMnvZeus5th() As Boolean

            Try
                'Zeus5th Update switch "Extra Card Type" to "Multiple" in setting
                If (Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType = "ExtraCardType_143") Then
                    Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType = "Multiple"
                End If
            Catch ex As Exception

            End Try

            ' A separate Try lets the user update run even if the setting update above threw.
            Try
                'Zeus5th Update switch "Extra Card Type" to "Multiple" in user information
                For Each _userAuth As CUserInfo In Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection
                    If (_userAuth.UserAuthData Is Nothing) Then Continue For

                    If (_userAuth.UserAuthData.CardType = "ExtraCardType_143") Then
                        _userAuth.UserAuthData.CardType = "Multiple"
                    End If
                Next
            Catch ex As Exception
            End Try

        End Function
#End Region
    End Class
End Namespace
