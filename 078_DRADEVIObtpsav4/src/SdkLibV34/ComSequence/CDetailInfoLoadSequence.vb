' Reads a device's settings into a CDevice. The settings come from the local cache file, and also
' from the device itself when a reload is requested or when the address book, authority or
' user-auth function is set to load from the device. Execute is the entry point: it can ask for
' the admin password, reads the cache, and then runs either LoadDeviceInfo or ConfirmAdmin.
' LoadDeviceInfo connects, confirms SSL, logs in, calls the data-getting methods and rewrites the
' cache; ConfirmAdmin only checks that connection and login succeed. Every dialog is shown on the
' parent form's thread through Invoke, with myDialogResult carrying the answer back, and
' PauseProgress events are raised around it. Results leave through Device, ExecuteResult and the
' error properties. DeviceManagementInfo must be set before Execute, and Parent must be set
' whenever a dialog can appear.
Imports System
Imports System.Collections.Specialized
Imports System.Threading
Imports DRADEVIO.bt.psa.v4.DataObjectV34
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.SdkLibV34.Converter
Imports System.Windows.Forms


Namespace SdkLibV34.ComSequence

#Region " Class CDetailInfoLoadSequence "
    ''' <summary> 機器情報取得処理クラス </summary>
    ''' <remarks> 機器情報取得処理を行う（機器情報共通設定(DeviceInfo）<br/>
    ''' 機器情報の認証設定の取得（ <see cref="DRADEVIO.bt.psa.v4.DataObjectV30.CAuth"/>）<br/>
    ''' のレベルまで取得機能）<br/>
    ''' </remarks>
    Public Class CDetailInfoLoadSequence
        Inherits CSdkSequence
        Implements IComExecutable

        ''' <summary>
        ''' The object handed out by Device. Execute starts it as a copy of the cached device and
        ''' then overwrites only the sections the device load refreshed.
        ''' </summary>
        Private m_ResultDevice As CDevice
        ''' <summary>
        ''' Passed unchanged to CLocalFileConctol when the cache file is loaded and saved.
        ''' </summary>
        Private m_CryptoKey As String
        ''' <summary>
        ''' When True and the admin password is not saved, Execute asks for the password before
        ''' anything else is done.
        ''' </summary>
        Private m_ConfirmPassword As Boolean
        ''' <summary>
        ''' Read only by confirmSsl; when False, no SSL or no-SSL warning is shown.
        ''' </summary>
        Private m_ConfirmSsl As Boolean

        ''' <summary>
        ''' When True, Execute always takes the device path and copies every section into the
        ''' result, whatever the load options say.
        ''' </summary>
        Private m_Reload As Boolean = False

        ''' <summary>
        ''' Name of the method being run by reflection in LoadDeviceInfo; on failure it is stored in
        ''' m_LastErrorApi so the failing step can be reported.
        ''' </summary>
        Private m_CurrentApiName As String
        Public Event OnProgress(ByVal percentage As Integer)
        ''' <summary>
        ''' Set True only after a successful device load or a successful ConfirmAdmin. Execute does
        ''' not reset it on entry, so a cancel or early return leaves the previous value.
        ''' </summary>
        Private m_ExecuteResult As Boolean
        ''' <summary>
        ''' Owner of every dialog, and the control whose Invoke runs the dialogs on its UI thread.
        ''' </summary>
        Private m_ParentForm As System.Windows.Forms.Form

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <param name="_LogFolder">ログファイルを格納するフォルダ名を設定する</param>
        ''' <param name="_DataFolder">端末データファイルを格納するフォルダ名を設定する（通常の運用では_LogFolder と同じ値でよい）</param>
        ''' <param name="_CryptoKey">暗号鍵（64文字）を設定する</param>
        ''' <param name="_Reload">TRUEの場合、最新の装置データから取得する、ただし、機器IDが取得されている場合は、キャッシュデータから取得する。</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String, ByVal _ConfirmPassword As Boolean, ByVal _ConfirmSsl As Boolean, ByVal _Reload As Boolean)
            ' The base class keeps both folders; m_DataFolder is used as the location of the cache
            ' file.
            MyBase.New(_LogFolder, _DataFolder)
            m_CryptoKey = _CryptoKey
            m_ConfirmPassword = _ConfirmPassword
            m_ConfirmSsl = _ConfirmSsl
            m_Reload = _Reload
        End Sub

        ''' <summary>
        ''' 機器情報取得処理(DeviceInfo）
        ''' </summary>
        ''' <remarks>上記の処理を実行後、取得結果を取得する場合は Device プロパティを参照する</remarks>
        Public Sub Execute() Implements IComExecutable.Execute
            ' A cancel at any dialog returns early, but the Finally block still raises TaskEnd and
            ' the 100% progress.
            Try
                Application.DoEvents()      '---１回目
                RaiseEvent NextProgress(10)

                'パスワード確認ダイアログ追加
                'Invikeしないと停止してしまいます
                If m_ConfirmPassword = True AndAlso m_DeviceManagementInfo.AdminInfo.SavePassword = False Then
                    frmAdminPasswordInputView = New Gui.AdminPasswordInputView
                    ' Reset before each dialog so that an answer left over from an earlier dialog
                    ' is never read.
                    myDialogResult = DialogResult.None
                    frmAdminPasswordInputView.DeviceManagementInfo = m_DeviceManagementInfo
                    ' Tells listeners to hold the progress display while the modal dialog is open;
                    ' every path below resumes it.
                    Call progressSuspend()
                    ' Invoke blocks this thread until showAdminPasswordInputView returns, so
                    ' myDialogResult holds the answer on the next line.
                    Call m_ParentForm.Invoke(New showMessageDelegate(AddressOf showAdminPasswordInputView))
                    If myDialogResult = Windows.Forms.DialogResult.Cancel Then
                        Call progressResume()
                        Me.LastError = ESDKLIBERROR.USER_CANCEL
                        '親にキャンセルを伝える必要あり
                        Me.m_LastError = ESDKLIBERROR.USER_CANCEL
                        frmAdminPasswordInputView.Dispose()
                        Return
                    Else
                        ' The dialog works on the same management info and may have changed the
                        ' password, so the value it holds replaces the current one.
                        m_DeviceManagementInfo = frmAdminPasswordInputView.DeviceManagementInfo
                        frmAdminPasswordInputView.Dispose()
                    End If
                    Call progressResume()
                End If

                'まず、ローカルファイルがないか確認
                m_targetDevice = CLocalFileConctol.LoadLocalFile(m_DataFolder, m_DeviceManagementInfo, m_CryptoKey)
                ' No usable cache file, for example on the first load of a device, leaves an empty
                ' CDevice as the starting point.
                If m_targetDevice Is Nothing Then
                    m_targetDevice = New CDevice()
                End If

                ' An empty Installed string means the HDD state is unknown, and it is treated as
                ' installed. LoadDeviceInfo compares this saved state with what the device reports
                ' later.
                If String.IsNullOrEmpty(m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.Installed) Then
                    m_HddState = True
                Else
                    m_HddState = m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled
                End If
                ' A separate copy, because LoadDeviceInfo keeps changing m_targetDevice and may
                ' replace it, while the result must keep the cached sections that are not
                ' reloaded.
                m_ResultDevice = m_targetDevice.Copy()
                m_LastError = ESDKLIBERROR.NO_ERROR

                '最新からの場合
                '取得要求の機能の中に、最新の装置から取得する場合が一つでもあるか）
                If m_Reload Or Not IsOnlyGetFromLastUpdate(m_DeviceManagementInfo) Then

                    Me.m_ExecuteResult = Me.LoadDeviceInfo()
                    If Me.m_ExecuteResult Then
                        ' Admin device info (including the certificate data filled in by
                        ' confirmSsl) and the admin settings are always taken from the fresh load.
                        Me.m_ResultDevice.AdminDeviceInfo = Me.m_targetDevice.AdminDeviceInfo.Copy

                        '以下、各機能から取得したデータを格納する
                        '機能設定
                        Me.m_ResultDevice.DeviceDataB02.DeviceAdminSetting = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy()
                        '認証設定
                        If m_Reload OrElse isLoadFromDevice(m_DeviceManagementInfo, EFunction.UserAuth) Then
                            ' When Authority also loads from the device, the next block replaces
                            ' the whole Authentication object, so this AuthSetting copy only
                            ' matters on its own.
                            Me.m_ResultDevice.DeviceDataB02.Authentication.AuthSetting = Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.Copy
                        End If
                        If m_Reload OrElse isLoadFromDevice(m_DeviceManagementInfo, EFunction.Authority) Then
                            Me.m_ResultDevice.DeviceDataB02.Authentication = Me.m_targetDevice.DeviceDataB02.Authentication.Copy
                        End If
                        'アドレス帳設定
                        If m_Reload OrElse isLoadFromDevice(m_DeviceManagementInfo, EFunction.AddressBook) Then
                            Me.m_ResultDevice.DeviceDataB02.Address = Me.m_targetDevice.DeviceDataB02.Address.Copy()


                            ' These two admin-setting values are copied again after the address
                            ' book, so the values for this section come from the same load as the
                            ' addresses.
                            Me.m_ResultDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.FileListStamp = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.FileListStamp
                            Me.m_ResultDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.HeaderFooterInf = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.HeaderFooterInf
                        End If
                        'ボックス情報
                        Me.m_ResultDevice.DeviceDataB02.DeviceBox = Me.m_targetDevice.DeviceDataB02.DeviceBox.Copy()
                        '取得されたデータに機器IDが附番された場合に、DeviceData にもコピーしておくこと。
                        '※システム的に機器IDが複数附番されることが考えられる。その場合は、取得されたデータ数-1 にて同じデータを使用する。
                        Me.m_ResultDevice.DeviceData = Me.m_targetDevice.DeviceDataB02.Copy()

                        'ローカルファイルに保存
                        Call CLocalFileConctol.SaveToCacheFile(m_targetDevice, m_DataFolder, m_DeviceManagementInfo, m_CryptoKey)
                        'ローカルファイルに保存 END
                    Else
                        ' A failed load that recorded no error code is reported as UNKNOWN, so a
                        ' caller never sees failure together with NO_ERROR.
                        If Me.m_LastError = ESDKLIBERROR.NO_ERROR Then Me.m_LastError = ESDKLIBERROR.UNKNOWN
                    End If
                Else
                    'SSLウィンドウの表示
                    If ConfirmAdmin() = False Then
                        ' ConfirmAdmin has set LastError; m_ExecuteResult is not touched, and the
                        ' result device stays the cache copy.
                        Return
                    End If
                    Me.m_ExecuteResult = True
                End If

            Catch ex As Threading.ThreadAbortException
                Try
                    ' Logout is attempted so that an aborted run does not leave a session open on
                    ' the device; any exception from it is ignored.
                    Call Logout()
                Catch ex2 As Exception
                End Try
                Try
                Catch ePsClose As Exception
                End Try
                ' An aborted thread is reported as a user cancel, the same code the dialogs use.
                Me.m_ExecuteResult = False
                Me.m_LastError = ESDKLIBERROR.USER_CANCEL
                '親にキャンセルを伝える必要あり
            Catch ex As Exception
                ' Only fills the error code when none was set and the run had not succeeded. An
                ' error raised after success keeps ExecuteResult True.
                If Not Me.m_ExecuteResult AndAlso Me.m_LastError = ESDKLIBERROR.NO_ERROR Then Me.m_LastError = ESDKLIBERROR.UNKNOWN

            Finally
                ' Runs on every exit path, including early returns and cancels, so listeners
                ' always get the end signal and a full progress bar.
                RaiseEvent TaskEnd()         '----------------最後
                RaiseEvent NextProgress(100)
            End Try
        End Sub

#Region "最新の装置データから取得かどうか判定"
        ''' <summary>
        ''' 取得要求の機能の中に、最新の装置から取得する場合が一つでもあるかどうか.
        ''' </summary>
        ''' <param name="_DeviceManagementInfo"></param>
        ''' <returns>FALSEの場合、装置から取得する機能がある</returns>
        ''' <remarks></remarks>
        Private Function IsOnlyGetFromLastUpdate(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean
            ' Collects whether any of the three functions is requested at all, from cache or from
            ' device.
            Dim _LoadFromDevice As Boolean = True

            Dim l_Config As CLoadConfig

            ' Returns False as soon as one requested function loads from the device. Otherwise it
            ' returns True only if at least one function is requested. Example: AddressBook DoLoad
            ' True with last-update loading, and the others DoLoad False, gives True. All three
            ' DoLoad False gives False, so Execute still loads from the device.
            l_Config = _DeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.AddressBook)
            If l_Config.DoLoad AndAlso l_Config.LoadOption = CEnumDefine.ELoadOption.LoadFromDevice Then Return False

            _LoadFromDevice = l_Config.DoLoad

            l_Config = _DeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.Authority)
            If l_Config.DoLoad AndAlso l_Config.LoadOption = CEnumDefine.ELoadOption.LoadFromDevice Then Return False

            _LoadFromDevice = _LoadFromDevice Or l_Config.DoLoad


            l_Config = _DeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.UserAuth)
            If l_Config.DoLoad AndAlso l_Config.LoadOption = CEnumDefine.ELoadOption.LoadFromDevice Then Return False

            _LoadFromDevice = _LoadFromDevice Or l_Config.DoLoad

            Return _LoadFromDevice
        End Function
#End Region

#Region "<装置からデータ取得>"
        '入力 : 装置管理情報
        Function LoadDeviceInfo() As Boolean

            ' Filled by the Get...Data methods below with the names of methods that are called one
            ' by one later in this function.
            Dim l_CopyList As New StringCollection()


            ' Needed when LoadDeviceInfo is called without Execute having prepared the device.
            If m_targetDevice Is Nothing Then
                m_targetDevice = New CDevice()
            End If

            RaiseEvent NextProgress(20)
            Try
                ' Holds the SSL state read before Connect.
                Dim l_IsSSL As Boolean = m_DeviceManagementInfo.OpenApiInfo.SSLOn
                If (Not Connect(m_DeviceManagementInfo)) Then
                    ' Only a password mismatch gets a second chance: the communication-setting
                    ' dialog lets the user fix the settings, and Connect is then tried exactly
                    ' once more. Any other connect failure ends with CONNECT.
                    If COapError.PasswordMismatch.Equals(Me.m_Fault.detail.Result.ErrorDetails) Then
                        frmCommunicationSetting = New Gui.FCommunicationSetting
                        myDialogResult = DialogResult.None
                        frmCommunicationSetting.DeviceManagementInfoData = m_DeviceManagementInfo
                        Call progressSuspend()
                        Call m_ParentForm.Invoke(New showMessageDelegate(AddressOf ShowCommunicationSettingDialog))
                        If myDialogResult = Windows.Forms.DialogResult.Cancel Then
                            Call progressResume()
                            Me.LastError = ESDKLIBERROR.USER_CANCEL
                            frmCommunicationSetting.Dispose()
                            Return False
                        Else
                            Call progressResume()
                            ' The dialog's edited settings replace the current ones before the
                            ' reconnect, so the retry uses what the user entered.
                            m_DeviceManagementInfo = frmCommunicationSetting.DeviceManagementInfoData
                            frmCommunicationSetting.Dispose()
                            If Not Connect(m_DeviceManagementInfo) Then
                                Me.LastError = ESDKLIBERROR.CONNECT
                                Return False
                            End If
                        End If
                    Else
                        m_LastError = ESDKLIBERROR.CONNECT
                        Return False
                    End If
                End If


                'config

                If Not confirmSsl() Then Return False

                ' At most two Login attempts. After the first failure the user is asked for the
                ' password. A second failure ends with LOGIN, and a cancel ends with USER_CANCEL.
                For i As Integer = 0 To 1
                    If Login() Then
                        Exit For
                    ElseIf i = 1 Then
                        '２回目でもダメならエラー
                        LastError = ESDKLIBERROR.LOGIN
                        Return False
                    Else
                        frmAdminPasswordInputView = New Gui.AdminPasswordInputView
                        myDialogResult = DialogResult.None
                        frmAdminPasswordInputView.DeviceManagementInfo = m_DeviceManagementInfo
                        Call progressSuspend()
                        Call m_ParentForm.Invoke(New showMessageDelegate(AddressOf showAdminPasswordInputView))
                        If myDialogResult = Windows.Forms.DialogResult.Cancel Then
                            Call progressResume()
                            Me.LastError = ESDKLIBERROR.USER_CANCEL
                            '親にキャンセルを伝える必要あり
                            frmAdminPasswordInputView.Dispose()
                            Return False
                        Else
                            m_DeviceManagementInfo = frmAdminPasswordInputView.DeviceManagementInfo
                            frmAdminPasswordInputView.Dispose()
                        End If
                        Call progressResume()
                    End If
                Next

                ' Optional pause after login; a value of 0 skips it.
                If AFTER_LOGIN_WAIT <> 0 Then
                    Thread.Sleep(AFTER_LOGIN_WAIT)
                End If

                Call GetWsdlInf()

                ' The cache is thrown away when the cache had the HDD as installed or unknown and
                ' the device now reports a known state without the HDD. Example: cache Installed
                ' empty (m_HddState True) and device reports not installed, so the device is
                ' reset. Only the certificate data from confirmSsl is carried over.
                If Me.GetDeviceInfo_Option() AndAlso Not String.IsNullOrEmpty(m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.Installed) AndAlso m_HddState AndAlso Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled Then
                    Dim l_NewDeviceInfo As New CDevice()
                    l_NewDeviceInfo.AdminDeviceInfo.TbsCertificateInf = m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Copy()
                    m_targetDevice = l_NewDeviceInfo.Copy
                End If
                '----------------------------2
                RaiseEvent NextProgress(30) '---３回目
                ' The common admin data is always read, and a failure stops the load.
                If Me.GetAdminDataCommon(l_CopyList) = False Then
                    Return False
                End If

                Dim l_Config As CLoadConfig

                ' The same l_Config variable is then reused for Authority and finally AddressBook.
                ' Each group is read only when its function has DoLoad True and is set to load
                ' from the device.
                l_Config = m_DeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.UserAuth)
                'すでに装置管理者の情報は取得済みなので、装置内にある情報で構わないか？
                If l_Config.DoLoad AndAlso l_Config.LoadOption = CEnumDefine.ELoadOption.LoadFromDevice Then

                    If Me.GetAdminData(l_CopyList) = False Then
                        Return False
                    End If
                End If


                '----------------------------3
                RaiseEvent NextProgress(50) '----５回目

                l_Config = m_DeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.Authority)
                '認証設定関連情報の取得
                If l_Config.DoLoad AndAlso l_Config.LoadOption = CEnumDefine.ELoadOption.LoadFromDevice Then
                    'まずはアドレス帳以外の情報を取得
                    If Me.GetAuthData(l_CopyList) = False Then
                        Return False
                    End If
                End If


                '----------------------------4
                RaiseEvent NextProgress(80) '----- ４回目

                l_Config = m_DeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.AddressBook)
                If l_Config.DoLoad AndAlso l_Config.LoadOption = CEnumDefine.ELoadOption.LoadFromDevice Then
                    If Me.GetAddressData(l_CopyList) = False Then
                        Return False
                    End If
                End If

                '----------------------------5
                RaiseEvent NextProgress(90) '---------- ５回目
                '取得された機能が完了後、端末プロファイル情報を保存する

                Dim l_ThisType As Type = Me.GetType()
                Dim l_ExecuteMethod As System.Reflection.MethodInfo
                Dim l_BooleanValue As Boolean = False

                ' Each collected name is looked up with Type.GetMethod, which finds public methods
                ' only, and called with no arguments. A method that returns Nothing leaves
                ' l_BooleanValue at its previous value, so a first call returning Nothing counts
                ' as failure, while a later one repeats the last result.
                For i As Integer = 0 To l_CopyList.Count - 1
                    RaiseEvent NextProgress(95)
                    m_CurrentApiName = l_CopyList(i)
                    l_ExecuteMethod = l_ThisType.GetMethod(m_CurrentApiName)
                    Dim l_ReturnObject As Object = l_ExecuteMethod.Invoke(Me, Nothing)
                    If l_ReturnObject IsNot Nothing Then
                        l_BooleanValue = Convert.ToBoolean(l_ReturnObject)
                    End If

                    If l_BooleanValue = False Then
                        m_LastErrorApi = m_CurrentApiName
                        Return False
                    End If
                Next

                'config<Box情報の取得>
                If Not GetBoxData(System.Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) Then
                    Return False
                End If

                'config<文書ファイリング設定の更新(文書ファイルリングの設定が変更された可能性がある場合、アドレス帳情報を更新する)>
                If l_Config.DoLoad AndAlso l_Config.LoadOption = CEnumDefine.ELoadOption.LoadFromDevice Then
                    CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.AbbrCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                End If
                ' Any exception above lands in the Catch, and the function then returns False.
                Return True
            Catch ex As Exception

                'エラー処理
            Finally
                ' Runs after every return above, so logout and logger close happen on success,
                ' failure and cancel alike; errors during cleanup are swallowed.
                Try
                    '----------------------------6
                    RaiseEvent NextProgress(100)

                    ' Fetches the device's error details only when an error code is already set.
                    If LastError <> ESDKLIBERROR.NO_ERROR Then
                        GetLastOpenApiError()
                    End If
                    If AFTER_LOGIN_WAIT <> 0 Then
                        Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If
                    ' The waits on both sides of Logout use the same setting as the wait after
                    ' login.
                    Call Logout()
                    If AFTER_LOGIN_WAIT <> 0 Then
                        Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If

                    Try
                        If myLogger IsNot Nothing Then myLogger.Close()
                    Catch ex2 As Exception
                    End Try
                    ' Forces a collection after the device session ends.
                    System.GC.Collect()
                Catch ex3 As Exception
                End Try
            End Try
        End Function
#End Region

#Region "<Property>"

        ''' <summary>
        ''' After Execute, holds the merged result. The setter lets a caller replace it; Execute
        ''' overwrites it.
        ''' </summary>
        Public Property Device() As CDevice Implements IComExecutable.Device
            Get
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

        ''' <summary>OpenAPI が失敗した場合的レスポンスエラー情報を取得する
        ''' </summary>
        Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                ' -1 means no device fault was recorded. Otherwise the fault code string is
                ' converted to Integer.
                If m_Fault Is Nothing Then Return -1
                Return CInt(m_Fault.faultcode)
            End Get
            Set(ByVal Value As Integer)
                m_Fault.faultcode = CStr(Value)
            End Set
        End Property

        Public Property LastErrorInfo() As CSdkSequence.ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                Return m_LastError
            End Get
            Set(ByVal Value As CSdkSequence.ESDKLIBERROR)
                m_LastError = Value
            End Set
        End Property
        Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                ' An empty string is returned when no fault was recorded.
                If m_Fault Is Nothing Then Return ""
                Return m_Fault.faultstring
            End Get
            Set(ByVal Value As String)
                m_Fault.faultstring = Value
            End Set
        End Property

        ''' <summary>
        ''' Must be set before Execute whenever a dialog can be shown, because every dialog is
        ''' invoked through this form.
        ''' </summary>
        Public Property Parent() As System.Windows.Forms.Form Implements IComExecutable.Parent
            Get
                Return m_ParentForm
            End Get
            Set(ByVal Value As System.Windows.Forms.Form)
                m_ParentForm = Value
            End Set
        End Property

        ''' <summary>
        ''' Raised with False before a dialog opens and True after it closes.
        ''' </summary>
        Public Event PauseProgress(ByVal [Resume] As Boolean) Implements IComExecutable.PauseProgress
        ''' <summary>
        ''' Raised once at the end of Execute, from its Finally block.
        ''' </summary>
        Private Event TaskEnd() Implements IComExecutable.TakEnd

        'Window初期表示用パラメータ
        Public Property DeviceManagementInfo() As CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                ' Read and replaced during Execute: the password and communication dialogs can put
                ' edited values back here.
                Return m_DeviceManagementInfo
            End Get
            Set(ByVal DeveiceInfo As CDeviceManagementInfo)
                m_DeviceManagementInfo = DeveiceInfo
            End Set
        End Property

        ''' <summary>
        ''' Sent by Execute and LoadDeviceInfo at 10, 20, 30, 50, 80, 90, then 95 for each collected
        ''' method, and 100. A device load sends 100 twice.
        ''' </summary>
        Public Event NextProgress(ByVal nextValue As Double) Implements IComExecutable.NextProgress

#End Region

#Region " Private Methods "

        ''' <summary>
        ''' True when any one of the three functions loads from the device.
        ''' </summary>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean

            If isLoadFromDevice(_DeviceManagementInfo, EFunction.UserAuth) Then Return True
            If isLoadFromDevice(_DeviceManagementInfo, EFunction.Authority) Then Return True
            If isLoadFromDevice(_DeviceManagementInfo, EFunction.AddressBook) Then Return True
            Return False

        End Function
        ''' <summary>
        ''' True only when the function is requested and its load option is LoadFromDevice; a
        ''' function loaded from the last update gives False.
        ''' </summary>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _Function As EFunction) As Boolean
            Dim l_Config As CLoadConfig
            l_Config = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
            If l_Config.DoLoad AndAlso l_Config.LoadOption = CEnumDefine.ELoadOption.LoadFromDevice Then Return True
            Return False
        End Function

#Region "Emergency Stop"
        ''' <summary>
        ''' False means pause; progressResume sends True.
        ''' </summary>
        Private Sub progressSuspend()
            RaiseEvent PauseProgress(False)
        End Sub
        Private Sub progressResume()
            RaiseEvent PauseProgress(True)
        End Sub
#End Region

#End Region

        Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                ' Empty when no logger exists.
                If myLogger Is Nothing Then
                    Return ""
                Else
                    Return myLogger.FileName
                End If
            End Get

        End Property

#Region "ConfirmAdmin（パスワードなどの確認用）"
        ''' <summary>
        ''' Parameterless signature used with Invoke to run each Show method on the parent form's
        ''' thread.
        ''' </summary>
        Delegate Sub showMessageDelegate()

#Region " Private References "
        Private frmSSLWarning As Gui.FSSLWarning
        Private frmAdminPasswordInputView As Gui.AdminPasswordInputView
        Private frmCommunicationSetting As Gui.FCommunicationSetting

        ''' <summary>
        ''' Shared between the worker and the UI thread. Each Show method writes it, and the caller
        ''' reads it after Invoke returns.
        ''' </summary>
        Private myDialogResult As DialogResult
#End Region
        ''' <summary>
        ''' The warning shown when the connection does not use SSL.
        ''' </summary>
        Private frmSSLNone_Warning As Gui.FSSLNone
        ''' <summary>
        ''' The SSL warning (with the device's certificate) or, without SSL, the no-SSL warning that
        ''' LoadDeviceInfo and ConfirmAdmin show before the login when m_ConfirmSsl is set. False,
        ''' with USER_CANCEL, when the user does not go on.
        ''' </summary>
        Private Function confirmSsl() As Boolean
            ' Nothing is asked when m_ConfirmSsl is False, and the function returns True.
            If m_ConfirmSsl Then
                If m_DeviceManagementInfo.OpenApiInfo.SSLOn = True Then
                    'SSLのウォーニング表示
                    frmSSLWarning = New Gui.FSSLWarning
                    myDialogResult = DialogResult.None
                    Call progressSuspend()
                    frmSSLWarning.DeviceName = m_DeviceManagementInfo.RegisterName
                    frmSSLWarning.DeviceIPAddress = m_DeviceManagementInfo.HostAddress
                    frmSSLWarning.ModelName = m_DeviceManagementInfo.ModelName
                    frmSSLWarning.GroupName = m_DeviceManagementInfo.GroupName

                    ' The certificate from the connection is stored in the device before it is
                    ' shown, so it is kept in the loaded data; the HDD reset in LoadDeviceInfo
                    ' also keeps it.
                    m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Issuer = m_Req.Certificate.Issuer
                    m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Subject = m_Req.Certificate.Subject
                    m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Validity.notBefore = m_Req.Certificate.GetEffectiveDateString
                    m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Validity.notAfter = m_Req.Certificate.GetExpirationDateString

                    frmSSLWarning.Issuer = m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Issuer
                    frmSSLWarning.Subject = m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Subject
                    frmSSLWarning.Term = m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Validity.GetTerm()

                    Call m_ParentForm.Invoke(New showMessageDelegate(AddressOf showSSLFrmMessage))

                    ' Only Yes continues. Any other answer, including closing the dialog, cancels.
                    If myDialogResult = DialogResult.Yes Then
                        '接続できたことなので、以降の操作に置いてSSLチェックを行わない
                        m_DeviceManagementInfo.OpenApiInfo.ConfirmedSsl = True
                    Else
                        Call progressResume()
                        Me.LastError = ESDKLIBERROR.USER_CANCEL
                        frmSSLWarning.Dispose()
                        Return False
                    End If
                    frmSSLWarning.Dispose()
                    frmSSLWarning = Nothing
                    Call progressResume()
                ElseIf m_ConfirmSsl AndAlso m_DeviceManagementInfo.OpenApiInfo.SSLOn = False Then
                    Call progressSuspend()
                    frmSSLNone_Warning = New Gui.FSSLNone
                    myDialogResult = DialogResult.None
                    frmSSLNone_Warning.RegisterName = m_DeviceManagementInfo.RegisterName
                    frmSSLNone_Warning.IpAddress = m_DeviceManagementInfo.HostAddress
                    frmSSLNone_Warning.GroupName = m_DeviceManagementInfo.GroupName
                    frmSSLNone_Warning.ModelName = m_DeviceManagementInfo.ModelName

                    Call m_ParentForm.Invoke(New showMessageDelegate(AddressOf ShowSSLNone_WarningMessage))
                    ' Disposed before the answer is checked, because the answer is already held in
                    ' myDialogResult.
                    frmSSLNone_Warning.Dispose()

                    ' Only OK continues.
                    If myDialogResult <> System.Windows.Forms.DialogResult.OK Then
                        Call progressResume()
                        Me.LastError = ESDKLIBERROR.USER_CANCEL
                        Return False
                    End If
                    Call progressResume()
                End If
            End If
            Return True
        End Function

        ''' <summary>
        ''' パスワード認証
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Function ConfirmAdmin() As Boolean
            ' A fresh device receives the certificate data from confirmSsl; the result device that
            ' Execute copied from the cache is not changed.
            m_targetDevice = New CDevice()
            Me.LastError = ESDKLIBERROR.NO_ERROR

            Try
                ' This follows the same connection, SSL and password dialog steps as LoadDeviceInfo,
                ' but no data is read.
                If Not Connect(m_DeviceManagementInfo) Then
                    ' Connect failure handling is the same as in LoadDeviceInfo: one retry after
                    ' the settings dialog, and only on a password mismatch.
                    If COapError.PasswordMismatch.Equals(Me.m_Fault.detail.Result.ErrorDetails) Then
                        frmCommunicationSetting = New Gui.FCommunicationSetting
                        myDialogResult = DialogResult.None
                        frmCommunicationSetting.DeviceManagementInfoData = m_DeviceManagementInfo
                        Call progressSuspend()
                        Call m_ParentForm.Invoke(New showMessageDelegate(AddressOf ShowCommunicationSettingDialog))
                        If myDialogResult = Windows.Forms.DialogResult.Cancel Then
                            Call progressResume()
                            Me.LastError = ESDKLIBERROR.USER_CANCEL
                            frmCommunicationSetting.Dispose()
                            Return False
                        Else
                            Call progressResume()
                            m_DeviceManagementInfo = frmCommunicationSetting.DeviceManagementInfoData
                            frmCommunicationSetting.Dispose()
                            If Not Connect(m_DeviceManagementInfo) Then
                                Me.LastError = ESDKLIBERROR.CONNECT
                                Return False
                            End If
                        End If
                    Else
                        m_LastError = ESDKLIBERROR.CONNECT
                        Return False
                    End If
                End If


                'config

                If Not confirmSsl() Then Return False

                ' The two-attempt login with a password prompt in between matches LoadDeviceInfo.
                For i As Integer = 0 To 1
                    If Login() Then
                        Exit For
                    ElseIf i = 1 Then
                        '２回目でもダメならエラー
                        LastError = ESDKLIBERROR.LOGIN
                        Return False
                    Else
                        frmAdminPasswordInputView = New Gui.AdminPasswordInputView
                        myDialogResult = DialogResult.None
                        frmAdminPasswordInputView.DeviceManagementInfo = m_DeviceManagementInfo
                        Call progressSuspend()
                        Call m_ParentForm.Invoke(New showMessageDelegate(AddressOf showAdminPasswordInputView))
                        If myDialogResult = Windows.Forms.DialogResult.Cancel Then
                            Call progressResume()
                            Me.LastError = ESDKLIBERROR.USER_CANCEL
                            '親にキャンセルを伝える必要あり
                            frmAdminPasswordInputView.Dispose()
                            Return False
                        Else
                            m_DeviceManagementInfo = frmAdminPasswordInputView.DeviceManagementInfo
                            frmAdminPasswordInputView.Dispose()
                        End If
                        Call progressResume()
                    End If
                Next

                If AFTER_LOGIN_WAIT <> 0 Then
                    Thread.Sleep(AFTER_LOGIN_WAIT)
                End If

                ' The Finally block logs out even on success, so no session stays open.
                Return True
            Catch ex As Exception

                'エラー処理
                If Me.m_LastError = ESDKLIBERROR.NO_ERROR Then Me.m_LastError = ESDKLIBERROR.UNKNOWN
            Finally
                ' Runs on every exit, with the same logout, wait and logger close as
                ' LoadDeviceInfo, but without fetching device error details or forcing a
                ' collection.
                Try
                    Call Logout()
                    If AFTER_LOGIN_WAIT <> 0 Then
                        Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If

                    Try
                        If myLogger IsNot Nothing Then myLogger.Close()
                    Catch ex2 As Exception
                    End Try
                Catch ex3 As Exception
                End Try
            End Try
        End Function

        Private Sub showSSLFrmMessage()
            ' Each Show method runs on the UI thread through Invoke, with m_ParentForm as the
            ' owner; the returned result goes into myDialogResult for the waiting thread.
            myDialogResult = Me.frmSSLWarning.ShowDialog(m_ParentForm)
        End Sub
        Private Sub showAdminPasswordInputView()
            myDialogResult = Me.frmAdminPasswordInputView.ShowDialog(m_ParentForm)
        End Sub
        Private Sub ShowCommunicationSettingDialog()
            myDialogResult = Me.frmCommunicationSetting.ShowDialog(m_ParentForm)
        End Sub
        Private Sub ShowSSLNone_WarningMessage()
            myDialogResult = Me.frmSSLNone_Warning.ShowDialog(m_ParentForm)
        End Sub

#End Region
    End Class
#End Region

End Namespace
