' Loads a device's internal management information into the result returned by the Device
' property. It either fetches the data live over the OpenAPI connection, or reuses the locally
' cached copy and only checks that the admin can log in. Execute runs on a worker thread: it may
' prompt for the admin password, loads the encrypted cache from the data folder, then calls
' LoadDeviceInfo (connect, SSL confirmation, login, data fetches, logout) or ConfirmAdmin
' (connect, login, logout), depending on the Reload flag and the load configuration. Modal dialogs
' are shown on the UI thread through the parent form's Invoke, and the chosen button comes back
' through the shared myDialogResult field. Progress, pause and completion are reported through
' events, and callers read the outcome afterwards from ExecuteResult, LastErrorInfo and the
' OpenAPI fault properties.
Option Strict Off
Imports DRADEVIO.bt.psa.v4.SdkLibV55.OpenApi
Imports DRADEVIO.bt.psa.v4.SdkLibV55.Converter
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.DeviceBox
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.DeviceBox.Type
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.SdkLibV55
Imports DRADEVIO.bt.psa.v4.SdkLibV55.Gui

Namespace SdkLibV55.ComSequence

    '''================================================================================
    '''<summary>
    ''' SdkLib COMによる内部管理情報一覧取得処理を提供するクラス
    '''</summary>
    '''================================================================================
    Public Class CDetailInfoLoadSequence : Inherits CSdkSequence : Implements IComExecutable

        ''' <summary>
        ''' Result handed out through Device. Execute first fills it with a copy of the cached
        ''' device, then overlays the freshly fetched sections onto it, so a section that was not
        ''' fetched keeps its cached value.
        ''' </summary>
        Private m_ResultDevice As CDevice
        ''' <summary>
        ''' Key passed both to the cache load in Execute and to SaveToCacheFile after a successful
        ''' fetch, so the same key must be used for reading and writing the local file.
        ''' </summary>
        Private m_CryptoKey As String
        ''' <summary>
        ''' When True, Execute asks for the admin password up front, but only if
        ''' DeviceManagementInfo says the password is not saved.
        ''' </summary>
        Private m_ConfirmPassword As Boolean
        ''' <summary>
        ''' When True, LoadDeviceInfo shows a confirmation dialog after connecting: a certificate
        ''' warning when SSL is on, or a no-SSL warning when it is off.
        ''' </summary>
        Private m_ConfirmSsl As Boolean
        ''' <summary>
        ''' Forces a live fetch and a copy of every section into the result, even when the load
        ''' configuration would allow the cached data to be used.
        ''' </summary>
        Private m_Reload As Boolean = False
        ''' <summary>
        ''' Name of the reflected fetch method now running in LoadDeviceInfo; it is copied into
        ''' m_LastErrorApi when that method reports failure.
        ''' </summary>
        Private m_CurrentApiName As String

        '''==========================================================================
        ''' <summary>
        ''' 進捗用イベント
        ''' </summary>
        ''' <param name="percentage">進捗度(%)</param>
        '''==========================================================================
        Public Event OnProgress(ByVal percentage As Integer)
        ''' <summary>
        ''' Set by Execute and exposed through ExecuteResult. It is only True after LoadDeviceInfo
        ''' succeeds or after ConfirmAdmin passes in the cache-only path.
        ''' </summary>
        Private m_ExecuteResult As Boolean
        ''' <summary>
        ''' Form whose Invoke marshals each dialog onto the UI thread and which owns the dialog; it
        ''' is set through the Parent setter and must be set before Execute can show any dialog.
        ''' </summary>
        Private m_ParentForm As Form

        ''' <summary>進行状況を一時停止します。</summary>
        ''' <param name="Pause">True:一時停止、False:再開</param>
        Public Event PauseProgress(ByVal Pause As Boolean) Implements IComExecutable.PauseProgress

        ''' <summary>処理の終了を通知します。</summary>
        Public Event TaskEnd() Implements IComExecutable.TakEnd

        ''' <summary>進捗領域に表示する文字列を設定します。</summary>
        Public Event NextProgress(ByVal Percent As Double) Implements IComExecutable.NextProgress
        ''' <summary>
        ''' The dialog fields are kept as members because the parameterless show* helpers, called
        ''' through showMessageDelegate, can only reach the dialog through these fields.
        ''' </summary>
        Private frmSSLWarning As FSSLWarning
        Private frmAdminPasswordInputView As AdminPasswordInputView
        Private frmCommunicationSetting As FCommunicationSetting
        ''' <summary>
        ''' Shared between the worker thread and the UI thread. Each show* helper writes the
        ''' dialog's result here, and the caller reads it after Invoke returns. It is reset to None
        ''' before each dialog so a result from an earlier dialog is never read.
        ''' </summary>
        Private myDialogResult As DialogResult
        Private frmSSLNone_Warning As FSSLNone
        ''' <summary>
        ''' Defaults to E_Public and can only be changed through the write-only BoxDeleteOption
        ''' property.
        ''' </summary>
        Private myBoxDeleteOption As CSdkSequence.EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public


        '''==========================================================================
        ''' <summary>
        '''内部管理情報一覧取得オブジェクトのコンストラクタ
        ''' </summary>
        ''' <param name="_LogFolder">ログ出力先</param>
        ''' <param name="_DataFolder">データ出力先</param>
        ''' <param name="_CryptoKey">暗号化キー</param>
        ''' <param name="_ConfirmPassword">管理者パスワード確認画面を出すフラグ</param>
        ''' <param name="_ConfirmSsl">SSL警告表示画面を出すフラグ</param>
        '''==========================================================================
        Public Sub New(ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String, ByVal _ConfirmPassword As Boolean, ByVal _ConfirmSsl As Boolean, ByVal _Reload As Boolean)
            ' Log and data folders go to the base sequence; the data folder is where the cached
            ' device file is loaded from and saved to.
            MyBase.New(_LogFolder, _DataFolder)
            m_CryptoKey = _CryptoKey
            m_ConfirmPassword = _ConfirmPassword
            m_ConfirmSsl = _ConfirmSsl
            m_Reload = _Reload
        End Sub

        '''==========================================================================
        ''' <summary>
        '''内部管理情報一覧取得処理
        ''' </summary>
        ''' <remarks>
        ''' 内部管理情報一覧の読込を行う
        ''' </remarks>
        '''==========================================================================
        Public Sub Execute() Implements IComExecutable.Execute
            ' Every way out of this block, including Exit Try, Exit Sub and the exception
            ' handlers, passes through the Finally, so TaskEnd and the final progress are always
            ' raised.
            Try
                Application.DoEvents()
                RaiseEvent NextProgress(10)
                ' Clears the status text shown for the current step before any work starts.
                RaiseEvent NextDevice("")
                If m_ConfirmPassword Then
                    ' The up-front prompt is skipped when a saved password exists; the login loop
                    ' in LoadDeviceInfo and ConfirmAdmin still prompts if that saved password is
                    ' then rejected.
                    If Not m_DeviceManagementInfo.AdminInfo.SavePassword Then
                        '管理者パスワードが保存されていない場合
                        frmAdminPasswordInputView = New Gui.AdminPasswordInputView()
                        myDialogResult = DialogResult.None
                        frmAdminPasswordInputView.DeviceManagementInfo = m_DeviceManagementInfo
                        Me.progressSuspend()
                        ' Invoke blocks until the dialog has closed on the UI thread, so
                        ' myDialogResult holds this dialog's result when the next line reads it.
                        m_ParentForm.Invoke(New showMessageDelegate(AddressOf Me.showAdminPasswordInputView))
                        If myDialogResult = DialogResult.Cancel Then
                            '管理者パスワード入力画面でCancelした場合
                            '内部管理情報一覧取得処理を終了する
                            Me.progressResume()
                            LastError = ESDKLIBERROR.USER_CANCEL
                            m_LastError = ESDKLIBERROR.USER_CANCEL
                            ' Leaves with m_ExecuteResult unchanged, reports USER_CANCEL, and runs
                            ' no device access at all.
                            Exit Try
                        Else
                            '管理者パスワード入力画面で入力された場合
                            'DeviceManagementInfoを更新する
                            m_DeviceManagementInfo = frmAdminPasswordInputView.DeviceManagementInfo
                            Me.progressResume()
                        End If
                    End If
                End If
                '前回の内部管理情報をロード
                m_targetDevice = CLocalFileConctol.LoadLocalFile(m_DataFolder, m_DeviceManagementInfo, m_CryptoKey)
                If m_targetDevice Is Nothing Then
                    m_targetDevice = New CDevice()
                End If
                'ロードしたデータのHDD有無を保持
                If String.IsNullOrEmpty(m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.Installed) Then
                    m_HddState = True
                Else
                    m_HddState = m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled
                End If
                ' The result starts as a full copy of the cached device. m_targetDevice is then
                ' refilled by the fetch, so the two must not share objects.
                m_ResultDevice = m_targetDevice.Copy
                m_LastError = ESDKLIBERROR.NO_ERROR

                ' A live fetch runs when Reload is set or IsOnlyGetFromLastUpdate is False. For
                ' example, if USERLIST has DoLoad True with option All, IsOnlyGetFromLastUpdate
                ' returns False and the device is read.
                If m_Reload OrElse Not IsOnlyGetFromLastUpdate(m_DeviceManagementInfo) Then
                    '情報を取得する場合、デバイス情報を取得
                    m_ExecuteResult = LoadDeviceInfo()
                    If m_ExecuteResult Then
                        'デバイス情報を更新
                        m_ResultDevice.AdminDeviceInfo = m_targetDevice.AdminDeviceInfo.Copy
                        m_ResultDevice.DeviceDataB02.DeviceAdminSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy
                        If m_Reload OrElse isLoadFromDevice(m_DeviceManagementInfo, CEnumDefine.EFunction.ADMINLIST) Then
                            ' Only the auth settings are replaced here. If USERLIST was loaded as
                            ' well, the next block overwrites the whole Authentication, including
                            ' these settings.
                            m_ResultDevice.DeviceDataB02.Authentication.AuthSetting = m_targetDevice.DeviceDataB02.Authentication.AuthSetting.Copy
                        End If
                        If m_Reload OrElse isLoadFromDevice(m_DeviceManagementInfo, CEnumDefine.EFunction.USERLIST) Then
                            m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy
                        End If
                        If m_Reload OrElse isLoadFromDevice(m_DeviceManagementInfo, CEnumDefine.EFunction.ADDRESSLIST) Then
                            m_ResultDevice.DeviceDataB02.Address = m_targetDevice.DeviceDataB02.Address.Copy
                            '一覧のスタンプ等のデータはアドレス帳更新時に取得できるので更新する
                            m_ResultDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.FileListStamp = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.FileListStamp
                            m_ResultDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.HeaderFooterInf = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.HeaderFooterInf
                        End If
                        ' Box data is fetched on every successful run (GetBoxData is
                        ' unconditional), so it is always copied.
                        m_ResultDevice.DeviceDataB02.DeviceBox = m_targetDevice.DeviceDataB02.DeviceBox.Copy
                        m_ResultDevice.DeviceData = m_targetDevice.DeviceDataB02.Copy
                        ' The cache is written from the freshly fetched m_targetDevice, not from
                        ' the merged result, and only when the fetch succeeded.
                        CLocalFileConctol.SaveToCacheFile(m_targetDevice, m_DataFolder, m_DeviceManagementInfo, m_CryptoKey)
                    Else
                        ' A failed fetch must never report NO_ERROR to callers, so UNKNOWN is set
                        ' when nothing more specific was recorded.
                        If m_LastError = ESDKLIBERROR.NO_ERROR Then
                            '処理に成功していないのにエラーが無いのはおかしいので
                            m_LastError = ESDKLIBERROR.UNKNOWN
                        End If
                    End If
                    ' Exit Sub still runs the Finally below; m_ExecuteResult keeps the value
                    ' LoadDeviceInfo returned.
                    Exit Sub
                End If

                ' Cache-only path: the result stays the cached copy and the device is only
                ' connected to, logged into and logged out of, to confirm the credentials.
                ' ConfirmAdmin replaces m_targetDevice, which the result no longer depends on.
                If Not ConfirmAdmin() Then Exit Try
                '処理に成功
                m_ExecuteResult = True
            Catch taex As System.Threading.ThreadAbortException
                'ユーザキャンセルでThreadAbortしている場合
                Try
                    ' The thread was aborted to cancel; a best-effort logout is attempted and any
                    ' failure is ignored, so cancellation always ends with USER_CANCEL.
                    Me.Logout()
                Catch ex As Exception
                End Try
                ' Empty handler; it has no effect on the result.
                Try
                Catch ex As Exception
                End Try
                m_ExecuteResult = False
                m_LastError = ESDKLIBERROR.USER_CANCEL
            Catch ex As Exception
            Finally
                ' TaskEnd is raised before the final 100 percent progress on every path.
                RaiseEvent TaskEnd()
                RaiseEvent NextProgress(100)
            End Try
        End Sub

        '''<summary>
        '''ログイン画面以外から呼び出されるかどうか
        '''</summary>
        Private Function IsOnlyGetFromLastUpdate(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean
            Dim ReturnValue As Boolean = True
            'アドレス帳は必須のはず
            Dim CurrentItem As CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.ADDRESSLIST)
            ' Any one of the three functions set to load with option All means data must come from
            ' the device, so the answer is False at once.
            If CurrentItem.DoLoad = True AndAlso CurrentItem.LoadOption = CEnumDefine.ELoadOption.All Then Return False

            ' Otherwise the answer is whether at least one function is set to load. For example,
            ' ADDRESSLIST DoLoad True without All, and USERLIST and ADMINLIST not loaded, gives
            ' True and the cache-only path. All three not loaded gives False and a live fetch.
            ReturnValue = CurrentItem.DoLoad

            '以下のデータをLastUpdateから取得するなら更新
            CurrentItem = _DeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.USERLIST)
            If CurrentItem.DoLoad = True AndAlso CurrentItem.LoadOption = CEnumDefine.ELoadOption.All Then Return False
            ReturnValue = ReturnValue Or CurrentItem.DoLoad

            CurrentItem = _DeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.ADMINLIST)
            If CurrentItem.DoLoad = True AndAlso CurrentItem.LoadOption = CEnumDefine.ELoadOption.All Then Return False
            ReturnValue = ReturnValue Or CurrentItem.DoLoad

            Return ReturnValue
        End Function

        '''==========================================================================
        ''' <summary>
        '''内部管理情報一覧読込処理
        '''    デバイス選択 -->連携可否確認 -->内部管理情報読込
        ''' </summary>
        ''' <returns>読込成功/失敗</returns>
        '''==========================================================================
        Public Function LoadDeviceInfo() As Boolean
            ' Filled by the GetAdminDataCommon/GetAdminData/GetAuthData/GetAddressData calls. Each
            ' entry is later looked up by reflection as the name of a public method on this class
            ' and run in order.
            Dim myGetApiNameList As New Specialized.StringCollection
            Dim retVal As Boolean
            ' Allows LoadDeviceInfo to be called directly without Execute having prepared
            ' m_targetDevice.
            If m_targetDevice Is Nothing Then
                m_targetDevice = New CDevice()
            End If
            RaiseEvent NextProgress(20)
            '
            'デバイスからの内部管理情報を取得する
            '
            Try
                'SSLの状態を保持
                Dim tmpSSLOn As Boolean = m_DeviceManagementInfo.OpenApiInfo.SSLOn

                'デバイスに接続
                If Not Connect(m_DeviceManagementInfo) Then
                    '接続不可なら
                    If COapError.PasswordMismatch.Equals(m_Fault.detail.Result.ErrorDetails) Then
                        'パスワード認証エラーの場合、通信設定変更画面を表示
                        frmCommunicationSetting = New FCommunicationSetting()
                        myDialogResult = DialogResult.None
                        frmCommunicationSetting.DeviceManagementInfoData = m_DeviceManagementInfo
                        Me.progressSuspend()
                        ' The user gets one chance to fix the communication settings; a second
                        ' connect failure ends with CONNECT and no further dialog.
                        m_ParentForm.Invoke(New showMessageDelegate(AddressOf Me.ShowCommunicationSettingDialog))
                        If myDialogResult = DialogResult.Cancel Then
                            'キャンセルされたら
                            Me.progressResume()
                            LastError = ESDKLIBERROR.USER_CANCEL
                            Return False
                        Else
                            'パスワード変更して接続を試行
                            Me.progressResume()
                            m_DeviceManagementInfo = frmCommunicationSetting.DeviceManagementInfoData
                            If Not Connect(m_DeviceManagementInfo) Then
                                LastError = ESDKLIBERROR.CONNECT
                                Return False
                            End If
                        End If
                    Else
                        'パスワード誤り以外の接続失敗なら処理失敗
                        m_LastError = ESDKLIBERROR.CONNECT
                        Return False
                    End If
                End If
                If m_ConfirmSsl Then
                    ' The certificate details are written into m_targetDevice before the dialog
                    ' opens, so they are both shown in the warning and kept in the fetched data
                    ' that is cached later.
                    If m_DeviceManagementInfo.OpenApiInfo.SSLOn Then
                        '接続に成功でかつSSLが有効の場合、確認ダイアログ表示
                        frmSSLWarning = New FSSLWarning
                        myDialogResult = DialogResult.None
                        Me.progressSuspend()
                        frmSSLWarning.DeviceName = m_DeviceManagementInfo.RegisterName
                        frmSSLWarning.DeviceIPAddress = m_DeviceManagementInfo.HostAddress
                        frmSSLWarning.ModelName = m_DeviceManagementInfo.ModelName
                        frmSSLWarning.GroupName = m_DeviceManagementInfo.GroupName
                        m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Issuer = m_Req.Certificate.Issuer
                        m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Subject = m_Req.Certificate.Subject
                        m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Validity.notBefore = m_Req.Certificate.GetEffectiveDateString()
                        m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Validity.notAfter = m_Req.Certificate.GetExpirationDateString()
                        frmSSLWarning.Issuer = m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Issuer
                        frmSSLWarning.Subject = m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Subject
                        frmSSLWarning.Term = m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Validity.GetTerm()
                        m_ParentForm.Invoke(New showMessageDelegate(AddressOf Me.showSSLFrmMessage))
                        ' Only Yes continues. ConfirmedSsl then stops further SSL warnings in
                        ' later communication; any other button cancels.
                        If myDialogResult = DialogResult.Yes Then
                            'OKならこれ以降の通信でのSSL警告をスキップする
                            m_DeviceManagementInfo.OpenApiInfo.ConfirmedSsl = True
                        Else
                            'NGなら終了
                            Me.progressResume()
                            LastError = ESDKLIBERROR.USER_CANCEL
                            Return False
                        End If
                        frmSSLWarning.Dispose()
                        frmSSLWarning = Nothing
                        Me.progressResume()
                    ElseIf m_ConfirmSsl = True AndAlso m_DeviceManagementInfo.OpenApiInfo.SSLOn = False Then
                        Me.progressSuspend()
                        frmSSLNone_Warning = New FSSLNone
                        myDialogResult = DialogResult.None
                        frmSSLNone_Warning.RegisterName = m_DeviceManagementInfo.RegisterName
                        frmSSLNone_Warning.IpAddress = m_DeviceManagementInfo.HostAddress
                        frmSSLNone_Warning.GroupName = m_DeviceManagementInfo.GroupName
                        frmSSLNone_Warning.ModelName = m_DeviceManagementInfo.ModelName
                        m_ParentForm.Invoke(New showMessageDelegate(AddressOf Me.ShowSSLNone_WarningMessage))
                        If myDialogResult <> DialogResult.OK Then
                            Me.progressResume()
                            LastError = ESDKLIBERROR.USER_CANCEL
                            Return False
                        End If
                        Me.progressResume()
                    End If
                End If

                'ログインする
                For i As Integer = 0 To 1
                    'ログインに失敗した場合
                    If Login() Then
                        Exit For
                    Else
                        If i = 1 Then
                            LastError = ESDKLIBERROR.LOGIN
                            Return False
                        End If
                        frmAdminPasswordInputView = New Gui.AdminPasswordInputView()
                        myDialogResult = DialogResult.None
                        frmAdminPasswordInputView.DeviceManagementInfo = m_DeviceManagementInfo
                        Me.progressSuspend()
                        m_ParentForm.Invoke(New showMessageDelegate(AddressOf Me.showAdminPasswordInputView))
                        If myDialogResult = DialogResult.Cancel Then
                            'パスワード入力画面でCancelした場合
                            '内部管理情報一覧取得処理を終了する
                            Me.progressResume()
                            LastError = ESDKLIBERROR.USER_CANCEL
                            Return False
                        Else
                            'パスワード入力画面でを入力しOKした場合
                            'DeviceManagementInfoを更新する（パスワード変更のため）
                            m_DeviceManagementInfo = frmAdminPasswordInputView.DeviceManagementInfo
                            Me.progressResume()
                        End If
                    End If
                Next

                ' The same optional pause is used after login and around logout, so a zero
                ' AFTER_LOGIN_WAIT skips all of them.
                If AFTER_LOGIN_WAIT <> 0 Then
                    System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                End If
                GetSupportMessage()

                GetWsdlInf()

                '製品情報を取得
                If GetDeviceInfo_Option() Then
                    'Hdd情報反映によりHddの有無が変わるのであれば通信設定以外をリセットする
                    If Not String.IsNullOrEmpty(m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.Installed) _
        AndAlso m_HddState AndAlso
        Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled Then
                        Dim _tmpDev As New DRADEVIO.bt.psa.v4.DataObjectV55.CDevice()
                        'WSDL情報は引き継ぐ
                        _tmpDev.AdminDeviceInfo.TbsCertificateInf = m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Copy
                        m_targetDevice = _tmpDev.Copy
                    End If
                End If

                RaiseEvent NextProgress(30)
                'AdminListまでの内部管理を取得
                If Not GetAdminDataCommon(myGetApiNameList) Then Return False
                'AdminListの内部管理を取得
                Dim CurrentLoadConfig As CLoadConfig = m_DeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.ADMINLIST)
                If CurrentLoadConfig.DoLoad = True AndAlso CurrentLoadConfig.LoadOption = CEnumDefine.ELoadOption.All Then
                    '管理者情報の一覧を取得する。
                    If Not GetAdminData(myGetApiNameList) Then Return False
                End If
                RaiseEvent NextProgress(50)
                CurrentLoadConfig = m_DeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.USERLIST)
                ' AndAlso evaluates left to right, so GetAuthData is called only when USERLIST is
                ' loaded with All, and its failure ends the method with False.
                If CurrentLoadConfig.DoLoad AndAlso
                    CurrentLoadConfig.LoadOption = CEnumDefine.ELoadOption.All AndAlso
                    Not GetAuthData(myGetApiNameList) Then Return False
                RaiseEvent NextProgress(80)
                CurrentLoadConfig = m_DeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.ADDRESSLIST)
                If CurrentLoadConfig.DoLoad AndAlso
                    CurrentLoadConfig.LoadOption = CEnumDefine.ELoadOption.All AndAlso
                    Not GetAddressData(myGetApiNameList) Then Return False
                RaiseEvent NextProgress(90)
                Dim MetInf As Reflection.MethodInfo
                Dim tp As Type = Me.GetType
                Dim obected As Object
                '通信エラーと判定するデータおよび戻り値
                Dim boolData As Boolean

                ' Hooks the base class's NowExcutingStatus event to OnNextDevice, found by name,
                ' so status strings raised while the queued fetch methods run are forwarded to
                ' NextDevice.
                Dim CallBackEventInfo As Reflection.EventInfo = tp.GetEvent("NowExcutingStatus")
                Dim deleg As [Delegate] = [Delegate].CreateDelegate(CallBackEventInfo.EventHandlerType, Me, GetType(CDetailInfoLoadSequence).GetMethod("OnNextDevice"))
                'NowExcutingをイベントに追加
                CallBackEventInfo.GetAddMethod.Invoke(Me, New Object() {deleg})

                ' Runs the queued fetch methods in the order they were added. Each is called with
                ' no arguments; a result that converts to False stops the loop and records its
                ' name in m_LastErrorApi.
                For i As Integer = 0 To myGetApiNameList.Count - 1
                    RaiseEvent NextProgress(95)
                    Dim MethodName = myGetApiNameList(i)
                    m_CurrentApiName = MethodName
                    '情報取得を実行
                    MetInf = tp.GetMethod(MethodName)
                    ' When the method returns Nothing, boolData keeps the value from the previous
                    ' iteration, or False on the first one.
                    obected = MetInf.Invoke(Me, Nothing)
                    If Not obected Is Nothing Then
                        boolData = Convert.ToBoolean(obected)
                    End If

                    If boolData = False Then
                        m_LastErrorApi = m_CurrentApiName
                        Return False
                    End If
                Next
                '以降各ユーザボックス設定実データを取得
                If Not GetBoxData(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) Then
                    Return False
                End If
                'ここで8100のデータの変換を行う。
                UpdateCardTypeForMnvZeus5th()
                If CurrentLoadConfig.DoLoad AndAlso
            CurrentLoadConfig.LoadOption = CEnumDefine.ELoadOption.All Then
                    'タグ変換付きボックス名をアドレス帳に反映
                    CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.AbbrCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                End If
                ' The Finally still runs before this value is returned, logging out and closing
                ' the log.
                Return True
            Catch ex As Exception
            Finally
                Try
                    ' Runs on success, on early Return False, and after a swallowed exception
                    ' alike; failures here are themselves swallowed so they cannot replace the
                    ' method's result.
                    RaiseEvent NextProgress(100)
                    ' The last OpenAPI error detail is collected only when an error was recorded,
                    ' before logout can change the connection state.
                    If LastError <> ESDKLIBERROR.NO_ERROR Then
                        GetLastOpenApiError()
                    End If
                    If AFTER_LOGIN_WAIT <> 0 Then
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If
                    Logout()
                    If AFTER_LOGIN_WAIT <> 0 Then
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If
                    Try
                        If Not myLogger Is Nothing Then
                            myLogger.Close()
                        End If
                    Catch ex As Exception
                    End Try
                    System.GC.Collect()
                Catch ex As Exception
                End Try
            End Try
            ' Reached only when an exception was caught above; the error is not rethrown, so
            ' callers see only False and whatever LastError already held.
            Return False
        End Function

        '''==========================================================================
        ''' <summary>
        ''' 結果
        ''' </summary>
        '''==========================================================================
        Public Property Device() As CDevice Implements IComExecutable.Device
            Get
                Return m_ResultDevice
            End Get
            Set(ByVal Value As CDevice)
                m_ResultDevice = Value
            End Set
        End Property
        '''==========================================================================
        ''' <summary>
        ''' 処理の実行結果
        ''' </summary>
        '''==========================================================================
        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                Return m_ExecuteResult
            End Get
        End Property
        '''==========================================================================
        ''' <summary>
        ''' OpenAPI処理の結果(Fault.faultcode)
        ''' </summary>
        Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                ' -1 means no OpenAPI fault has been recorded.
                If m_Fault Is Nothing Then
                    Return -1
                End If
                Return CInt(m_Fault.faultcode)
            End Get
            Set(ByVal value As Integer)
                m_Fault.faultcode = value
            End Set
        End Property

        '''==========================================================================
        ''' <summary>
        ''' sdkLibの処理結果を表す列挙体(ESDKLIBERROR)
        ''' </summary>
        Public Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                Return m_LastError
            End Get
            Set(ByVal value As ESDKLIBERROR)
                m_LastError = value
            End Set
        End Property

        '''==========================================================================
        ''' <summary>
        ''' OpenAPI処理の結果
        ''' </summary>
        Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                ' An empty string means no OpenAPI fault has been recorded.
                If m_Fault Is Nothing Then
                    Return ""
                End If
                Return m_Fault.faultstring
            End Get
            Set(ByVal Value As String)
                m_Fault.faultstring = Value
            End Set
        End Property

        ''' <summary>処理のParentFormを設定します。</summary>
        Public Property Parent() As Form Implements IComExecutable.Parent
            Get
                Return Form.ActiveForm
            End Get
            Set(ByVal value As Form)
                m_ParentForm = value
            End Set
        End Property

        Public Property DeviceManagementInfo() As CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
            Set(ByVal Value As CDeviceManagementInfo)
                m_DeviceManagementInfo = Value
            End Set
        End Property

        '''<summary>対象デバイスからの取得が必要な機能があるかどうか</summary>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean
            ' True as soon as any of ADMINLIST, USERLIST or ADDRESSLIST is set to load with option
            ' All; these are the same three functions IsOnlyGetFromLastUpdate checks.
            If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.ADMINLIST) Then Return True
            If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.USERLIST) Then Return True

            If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.ADDRESSLIST) Then Return True
            Return False
        End Function

        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _Function As CEnumDefine.EFunction) As Boolean
            Dim CurrentItem As CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
            ' A function counts as loaded from the device only when both DoLoad is True and the
            ' option is All; DoLoad with any other option does not count.
            If CurrentItem.DoLoad = True AndAlso CurrentItem.LoadOption = CEnumDefine.ELoadOption.All Then Return True
            Return False
        End Function

        ''' <summary>
        ''' Raised just before each modal dialog and paired with progressResume on every path after
        ''' the dialog, so a listener can hold its progress display while the user answers.
        ''' </summary>
        Private Sub progressSuspend()
            RaiseEvent PauseProgress(False)
        End Sub

        Private Sub progressResume()
            RaiseEvent PauseProgress(True)
        End Sub

        Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                ' Empty string until a logger has been created.
                If myLogger Is Nothing Then Return ""
                Return myLogger.FileName
            End Get
        End Property

        ''' <summary>
        ''' Only checks that the device accepts a connection and a login, then logs out in the
        ''' Finally. It fetches no data and starts from an empty m_targetDevice with the error
        ''' cleared.
        ''' </summary>
        Public Function ConfirmAdmin() As Boolean
            Me.m_targetDevice = New CDevice
            Me.LastError = ESDKLIBERROR.NO_ERROR
            m_DeviceManagementInfo = DeviceManagementInfo
            Try
                'デバイスに接続
                If Not Connect(m_DeviceManagementInfo) Then
                    '接続不可なら
                    If COapError.PasswordMismatch.Equals(m_Fault.detail.Result.ErrorDetails) Then
                        'パスワード認証エラーの場合、通信設定変更画面を表示
                        frmCommunicationSetting = New FCommunicationSetting()
                        myDialogResult = DialogResult.None
                        frmCommunicationSetting.DeviceManagementInfoData = m_DeviceManagementInfo
                        Me.progressSuspend()
                        m_ParentForm.Invoke(New showMessageDelegate(AddressOf Me.ShowCommunicationSettingDialog))
                        If myDialogResult = DialogResult.Cancel Then
                            'キャンセルされたら
                            Me.progressResume()
                            LastError = ESDKLIBERROR.USER_CANCEL
                            Return False
                        Else
                            'パスワード変更して接続を試行
                            Me.progressResume()
                            m_DeviceManagementInfo = frmCommunicationSetting.DeviceManagementInfoData
                            If Not Connect(m_DeviceManagementInfo) Then
                                LastError = ESDKLIBERROR.CONNECT
                                Return False
                            End If
                        End If
                    Else
                        'パスワード誤り以外の接続失敗なら処理失敗
                        m_LastError = ESDKLIBERROR.CONNECT
                        Return False
                    End If
                End If
                'ログインする
                For i As Integer = 0 To 1
                    'ログインに失敗した場合
                    If Login() Then
                        Exit For
                    Else
                        If i = 1 Then
                            LastError = ESDKLIBERROR.LOGIN
                            Return False
                        End If
                        frmAdminPasswordInputView = New Gui.AdminPasswordInputView()
                        myDialogResult = DialogResult.None
                        frmAdminPasswordInputView.DeviceManagementInfo = m_DeviceManagementInfo
                        Me.progressSuspend()
                        m_ParentForm.Invoke(New showMessageDelegate(AddressOf Me.showAdminPasswordInputView))
                        If myDialogResult = DialogResult.Cancel Then
                            'パスワード入力画面でCancelした場合
                            '内部管理情報一覧取得処理を終了する
                            Me.progressResume()
                            LastError = ESDKLIBERROR.USER_CANCEL
                            Return False
                        Else
                            'パスワード入力画面でを入力しOKした場合
                            'DeviceManagementInfoを更新する（パスワード変更のため）
                            m_DeviceManagementInfo = frmAdminPasswordInputView.DeviceManagementInfo
                            Me.progressResume()
                        End If
                    End If
                Next
                If AFTER_LOGIN_WAIT <> 0 Then
                    System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                End If
                ' Logout and log close in the Finally still run before True is returned.
                Return True
            Catch ex As Exception
            Finally
                Try
                    ' Runs on every exit, so the session opened for the check is always closed;
                    ' errors during cleanup are ignored.
                    Logout()
                    If AFTER_LOGIN_WAIT <> 0 Then
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If

                    Try
                        If Not myLogger Is Nothing Then
                            myLogger.Close()
                        End If
                    Catch ex As Exception
                    End Try
                Catch ex As Exception
                End Try
            End Try
        End Function

        Private Sub showSSLFrmMessage()
            ' Runs on the UI thread through Invoke; the result is stored so the waiting worker
            ' thread can read it.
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

        ''' <summary>
        ''' Also raised with the status strings forwarded from the base class's NowExcutingStatus
        ''' event during the fetch.
        ''' </summary>
        Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice

        ''' <summary>
        ''' Must stay Public: LoadDeviceInfo finds it by name with GetMethod, which returns public
        ''' methods only.
        ''' </summary>
        Public Sub OnNextDevice(ByVal sStatus As String)
            RaiseEvent NextDevice(sStatus)
        End Sub

        Public Sub ExtractforLacal()
            ' Calls the base class's WSDL extraction on its own, outside Execute's sequence.
            WsdlExtractZip()
        End Sub

        ''' <summary>
        ''' Write-only: the value is stored in myBoxDeleteOption and cannot be read back through
        ''' this class.
        ''' </summary>
        Public WriteOnly Property BoxDeleteOption() As EUserBoxDeleteOption
            Set(ByVal value As EUserBoxDeleteOption)
                Me.myBoxDeleteOption = value
            End Set
        End Property

        ''' <summary>
        ''' MnvZeus5thの場合8100になっているデータを8000に変更する。
        ''' </summary>
        Private Function UpdateCardTypeForMnvZeus5th() As Boolean
            ' Each pass has its own Try, so an error in the settings pass does not stop the
            ' per-user pass.
            Try
                ' The card type in the device's card auth setting is replaced with "Multiple" when
                ' it equals this value.
                If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType = "ExtraCardType_143" Then
                    m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType = "Multiple"
                End If
            Catch ex As Exception

            End Try
            Try
                For Each user As CUserInfo In m_targetDevice.DeviceDataB02.Authentication.UserCollection
                    ' Users without auth data have no card type to convert and are skipped.
                    If user.UserAuthData Is Nothing Then
                        Continue For
                    End If
                    ' The same replacement as for the device setting, applied to each user's card
                    ' type.
                    If user.UserAuthData.CardType = "ExtraCardType_143" Then
                        user.UserAuthData.CardType = "Multiple"
                    End If
                Next
            Catch ex As Exception

            End Try
        End Function

        ''' <summary>
        ''' Parameterless, to match the show* helpers that are passed to the parent form's Invoke.
        ''' </summary>
        Public Delegate Sub showMessageDelegate()

    End Class

End Namespace
