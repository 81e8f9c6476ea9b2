' Loads a device's detailed data and returns it through Device, reading it either from the local
' cache file alone or from the device itself. Execute can first prompt for the admin password. It
' then loads the latest local file into m_targetDevice and a copy into m_ResultDevice, and calls
' LoadDeviceInfo only when m_Reload is set or one of SystemConfiguration, Authentication or
' Address is set to load FromDevice. LoadDeviceInfo connects, handles a password mismatch and SSL
' confirmation through dialogs, logs in with one password retry, reads the configured groups and
' the box data, and then logs out and disconnects in its Finally. Each dialog runs on
' m_ParentForm's thread through Invoke and reports back through the shared myDialogResult field,
' so Parent must be set whenever a dialog can appear. After a successful device load, the fresh
' groups are merged into m_ResultDevice and the cache file is rewritten.
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v2.DataObject.Device
Imports DRADEVIO.bt.psa.v2.DataObject.Device.DeviceData
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.SdkLib.Converter

Namespace ComSequence
Public Class CDetailInfoLoadSequence
	Inherits CSdkSequence
	Implements IComExecutable

    ''' <summary>
    ''' データ読み込みシーケンスコンストラクタ
    ''' </summary>
    ''' <param name="_LogFolder">sdkライブラリが出力するログ格納先パス</param>
    ''' <param name="_DataFolder">デバイスデータ格納先パス（デバイスキャッシュなど）</param>
    ''' <param name="_CryptoKey">暗号化・復号化時に必要なキー</param>
    ''' <param name="_ConfirmPassword">管理者パスワード表示を行うのか</param>
    ''' <param name="_ConfirmSsl">SSL関連の表示を行うのか</param>
    Public Sub New(ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String, ByVal _ConfirmPassword As Boolean, ByVal _ConfirmSsl As Boolean, Optional _Reload As Boolean = False)
        ' With _Reload True, Execute goes to the device even when every function is set to load
        ' from cache, and Authentication and Address are merged into the result whatever their
        ' settings.
        MyBase.New(_LogFolder, _DataFolder)

        m_CryptoKey = _CryptoKey
        m_ConfirmPassword = _ConfirmPassword
        m_ConfirmSsl = _ConfirmSsl
        m_Reload = _Reload
    End Sub

    ' 実行結果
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
    ' ブロック実行で発生した可能性のある例外
    Public Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
        Get
            Return m_LastError
        End Get
        Set(ByVal value As ESDKLIBERROR)
            m_LastError = value
        End Set
    End Property
    Public Property Parent() As Form Implements IComExecutable.Parent
        Get
            ' The getter returns the stored parent, the form the dialogs use.
            Return m_ParentForm
        End Get
        Set(ByVal value As Form)
            m_ParentForm = value
        End Set
    End Property
    ' 処理一時停止通知
    Public Event PauseProgress(Enabled As Boolean) Implements IComExecutable.PauseProgress

    ''' <summary>
    ''' These two methods only raise PauseProgress, False before each modal dialog and True after it
    ''' closes.
    ''' </summary>
    Private Sub progressSuspend()
        RaiseEvent PauseProgress(False)
    End Sub
    Private Sub progressResume()
        RaiseEvent PauseProgress(True)
    End Sub
    ' 処理完了通知
    Private Event TaskEnd() Implements IComExecutable.TakEnd


    ' デバイス操作情報
    Public Property DeviceManagementInfo() As CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
        Get
            Return m_DeviceManagementInfo
        End Get
        Set(ByVal value As CDeviceManagementInfo)
            m_DeviceManagementInfo = value
        End Set
    End Property
    ' ブロック実行で発生した可能性のある例外
    Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
        Get
            Return m_LastSdkError
        End Get
        Set(ByVal value As Integer)
            m_LastSdkError = value
        End Set
    End Property

    ' 次の処理への進捗通知
    Public Event NextProgress As IComExecutable.NextProgressEventHandler Implements IComExecutable.NextProgress

    ''' <summary>
    ''' いずれかの機能がデバイスから読み込むよう指定されているか
    ''' </summary>
    Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean
        ' Example: SystemConfiguration with DoLoad False and Authentication with DoLoad True and
        ' FromDevice gives True at the second check. The result is always the inverse of
        ' IsOnlyGetFromLastUpdate, which tests the same three functions.
        If isLoadFromDevice(_DeviceManagementInfo, EFunction.SystemConfiguration) Then
            Return True
        End If
        If isLoadFromDevice(_DeviceManagementInfo, EFunction.Authentication) Then
            Return True
        End If
        If isLoadFromDevice(_DeviceManagementInfo, EFunction.Address) Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' 指定された機能がデバイスから読み込むよう指定されているか
    ''' </summary>
    Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _Function As EFunction) As Boolean
        ' The ItemByFunction result is used without a null check, so LoadConfigList needs an entry
        ' for every function asked about.
        Dim myLoadConfig As CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
        If myLoadConfig.DoLoad AndAlso myLoadConfig.LoadOption = ELoadOption.FromDevice Then
            Return True
        End If
        Return False
    End Function

    Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
        Get
            If myLogger Is Nothing Then
                Return ""
            End If
            Return myLogger.FileName
        End Get
    End Property

    ''' <summary>
    ''' デバイスデータ取得シーケンスを実行する
    ''' </summary>
    Public Sub Execute() Implements IComExecutable.Execute
        Try
            Application.DoEvents()
            RaiseEvent NextProgress(10)

            '管理者パスワードの確認が必要な場合は管理者パスワード取得して通信実行
            If m_ConfirmPassword AndAlso m_DeviceManagementInfo.AdminInfo.SavePassword = False Then
                frmAdminPasswordInputView = New DRADEVIO.bt.psa.v2.SdkLib.Gui.AdminPasswordInputView

                myDialogResult = DialogResult.None
                frmAdminPasswordInputView.DeviceManagementInfo = m_DeviceManagementInfo
                progressSuspend()

                ' Invoke runs the dialog on the thread that owns m_ParentForm and waits until it
                ' closes, so myDialogResult is already set when the next line reads it.
                m_ParentForm.Invoke(New showMessageDelegate(AddressOf showAdminPasswordInputView))

                If myDialogResult = DialogResult.Cancel Then
                    progressResume()

                    LastError = ESDKLIBERROR.USER_CANCEL
                    m_LastError = ESDKLIBERROR.USER_CANCEL

                    Return
                End If

                ' The dialog's copy replaces the stored info, so any password entered there is
                ' used for the rest of the run.
                m_DeviceManagementInfo = frmAdminPasswordInputView.DeviceManagementInfo

                progressResume()
            End If
            'Local File Configuration
            '1. Get lastest save file
            m_targetDevice = CLocalFileConctol.LoadLocalFile(m_DataFolder, m_DeviceManagementInfo, m_CryptoKey)
            If (m_targetDevice Is Nothing) Then
                m_targetDevice = New CDevice
            End If
            m_ResultDevice = m_targetDevice.Copy
            '2. Set result to return result
            ' デバイスが保持するデータを確認して、すでに取得済みならキャッシュから読み込み
            m_LastError = ESDKLIBERROR.NO_ERROR
            ' Example: m_Reload False with only Address set to DoLoad and FromDevice makes
            ' IsOnlyGetFromLastUpdate False, so the device is read. With all three set to cache or
            ' not loaded, the Else branch succeeds without any communication.
            If m_Reload OrElse IsOnlyGetFromLastUpdate(m_DeviceManagementInfo) = False Then

                m_ExecuteResult = LoadDeviceInfo()
                If m_ExecuteResult Then
                    ' 現在読み込みを行っているGroup以外の部分は保持
                    m_ResultDevice.AdminDeviceInfo = m_targetDevice.AdminDeviceInfo.Copy

                    'キャッシュからの読み込みが不要な項目を戻し
                    m_ResultDevice.DeviceDataB02.DeviceAdminSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy
                    'データが無い場合に挙動が不安定になる為全件チェック
                    If m_Reload OrElse isLoadFromDevice(m_DeviceManagementInfo, EFunction.Authentication) Then
                        m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy
                    End If
                    'データが無い場合に挙動が不安定になる為全件チェック
                    If m_Reload OrElse isLoadFromDevice(m_DeviceManagementInfo, EFunction.Address) Then
                        m_ResultDevice.DeviceDataB02.Address = m_targetDevice.DeviceDataB02.Address.Copy
                    End If
                    ' DeviceBox, like DeviceAdminSetting above, is copied on every successful
                    ' load, because GetBoxData always runs.
                    m_ResultDevice.DeviceDataB02.DeviceBox = m_targetDevice.DeviceDataB02.DeviceBox.Copy
                    '統合データを更新
                    m_ResultDevice.DeviceData = m_targetDevice.DeviceDataB02.Copy
                    '統合データ更新を反映してファイル保存
                    CLocalFileConctol.SaveToCacheFile(m_targetDevice, m_DataFolder, m_DeviceManagementInfo, m_CryptoKey)
                End If
            Else
                ' Cache-only path: the copy made from the local file is the result, and it counts
                ' as success.
                m_ExecuteResult = True
            End If

        Catch ex As Exception
            ' Any exception in the load or merge makes the run fail. The Finally still raises
            ' TaskEnd.
            m_ExecuteResult = False
        Finally
            RaiseEvent TaskEnd()
        End Try

    End Sub

    ''' <summary>
    ''' デバイス管理情報に従い、デバイスデータを取得する
    ''' </summary>
    ''' <returns>取得された場合True</returns>
    Public Function LoadDeviceInfo() As Boolean
        LastError = ESDKLIBERROR.NO_ERROR
        LastSdkError = 1

        ' LoadDeviceInfo is public, so it can be called without Execute having set m_targetDevice.
        ' A new device stands in for it then.
        If m_targetDevice Is Nothing Then
            'この時点ではなにも取得していない.
            m_targetDevice = New CDevice
        End If

        RaiseEvent NextProgress(20)

        Try
            ' 初期化

            'SSLの設定値とる

            Dim IsSSLOn As Boolean
            IsSSLOn = m_DeviceManagementInfo.OpenApiInfo.SSLOn

            'DeviceManagementInfo情報だけではうまくいかない
            'アプリでの事情も配慮すべきとアドバイスを受けた
            ' デバイス接続に失敗したらCommunicationsettingデータを要求する
            If False = Connect(m_DeviceManagementInfo) Then
                '設定を編集していればここでも設定しても問題ない
                GetLastOpenApiError()
                If LastOapError_ErrorDetails.Equals(COapError.PasswordMismatch) Then
                    ' パスワードが一致しない場合のみ入力してもらう.

                    frmCommunicationSetting = New DRADEVIO.bt.psa.v2.SdkLib.Gui.FCommunicationSetting

                    myDialogResult = DialogResult.None
                    frmCommunicationSetting.DeviceManagementInfoData = m_DeviceManagementInfo
                    progressSuspend()
                    m_ParentForm.Invoke(New showMessageDelegate(AddressOf ShowCommunicationSettingDialog))

                    If myDialogResult = DialogResult.Cancel Then
                        progressResume()
                        'ｷｬﾝｾﾙの場合の処置
                        LastError = ESDKLIBERROR.USER_CANCEL
                        Return False
                    End If
                    progressResume()
                    m_DeviceManagementInfo = frmCommunicationSetting.DeviceManagementInfoData

                    If False = Connect(m_DeviceManagementInfo) Then
                        LastError = ESDKLIBERROR.CONNECT
                        Return False
                    End If
                Else
                    'Password以外の場合はエラー
                    ' 接続エラー
                    m_LastError = ESDKLIBERROR.CONNECT
                    Return False
                End If
            End If

            'SSLError対処

            Dim devInf As CDeviceAdminInfo = m_targetDevice.AdminDeviceInfo
            '以前取得した証明書Infoをクリア
            Dim TbsInfo As DRADEVIO.bt.psa.v2.DataObject.Device.AdminInfo.CTbsCertificateInf = devInf.TbsCertificateInf
            ' The certificate info from an earlier connection is cleared first, so the SSL dialog
            ' shows only what GetDevSSLCertificate fills in for this connection.
            CAdminConverter.ClearTbsCertificate(TbsInfo)
            devInf.TbsCertificateInf = TbsInfo
            '証明書を取得
            Dim boolIsOK As Boolean = GetDevSSLCertificate()
            'SSL確認が必要な場合
            If m_ConfirmSsl Then
                ' With SSL on, the warning shows the certificate's issuer, subject and term. Only
                ' Yes continues and sets ConfirmedSsl; any other result cancels. With SSL off, the
                ' FSSLNone dialog appears instead, and only OK continues.
                If m_DeviceManagementInfo.OpenApiInfo.SSLOn Then
                    progressSuspend()


                    'SSLフォームオープン＆SSL情報表示
                    frmSSLWarning = New DRADEVIO.bt.psa.v2.SdkLib.Gui.FSSLWarning

                    ' yesを押されたら証明書情報保存】
                    myDialogResult = DialogResult.None
                    frmSSLWarning.DeviceName = m_DeviceManagementInfo.RegisterName
                    frmSSLWarning.DeviceIPAddress = m_DeviceManagementInfo.HostAddress
                    frmSSLWarning.ModelName = m_DeviceManagementInfo.ModelName
                    frmSSLWarning.GroupName = m_DeviceManagementInfo.GroupName

                    frmSSLWarning.Issuer = m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Issuer
                    frmSSLWarning.Subject = m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Subject
                    frmSSLWarning.Term = m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Validity.GetTerm

                    m_ParentForm.Invoke(New showMessageDelegate(AddressOf showSSLFrmMessage))

                    'yesをクリックして証明書情報保存
                    If myDialogResult = DialogResult.Yes Then

                        m_DeviceManagementInfo.OpenApiInfo.ConfirmedSsl = True

                    Else
                        '	"Cancel"の場合  シーケンス中断...!
                        frmSSLWarning.Dispose()
                        frmSSLWarning = Nothing

                        progressResume()
                        LastError = ESDKLIBERROR.USER_CANCEL
                        Return False
                    End If
                    frmSSLWarning.Dispose()
                    frmSSLWarning = Nothing
                    progressResume()
                ElseIf m_ConfirmSsl AndAlso (m_DeviceManagementInfo.OpenApiInfo.SSLOn = False) Then
                    progressSuspend()

                    'SSLフォームオープン＆SSL情報表示
                    frmSSLNone_Warning = New DRADEVIO.bt.psa.v2.SdkLib.Gui.FSSLNone

                    ' yesを押されたら証明書情報保存】
                    myDialogResult = DialogResult.None
                    frmSSLNone_Warning.RegisterName = m_DeviceManagementInfo.RegisterName
                    frmSSLNone_Warning.IpAddress = m_DeviceManagementInfo.HostAddress
                    frmSSLNone_Warning.GroupName = m_DeviceManagementInfo.GroupName
                    frmSSLNone_Warning.ModelName = m_DeviceManagementInfo.ModelName

                    ' デバイスへの通信は行われている為、Closeイベントが実行されない場合がある
                    m_ParentForm.Invoke(New showMessageDelegate(AddressOf ShowSSLNone_WarningMessage))

                    If myDialogResult <> DialogResult.OK Then
                        progressResume()

                        LastError = ESDKLIBERROR.USER_CANCEL
                        Return False
                    End If
                    progressResume()
                End If
            End If

            ' ログイン
            For i As Integer = 0 To 1

                If True = Login(m_DeviceManagementInfo) Then
                    Exit For
                Else
                    If i = 1 Then
                        ' ログインエラー
                        LastError = ESDKLIBERROR.LOGIN
                        Return False
                    End If
                    frmAdminPasswordInputView = New DRADEVIO.bt.psa.v2.SdkLib.Gui.AdminPasswordInputView
                    myDialogResult = DialogResult.None
                    frmAdminPasswordInputView.DeviceManagementInfo = m_DeviceManagementInfo
                    progressSuspend()
                    m_ParentForm.Invoke(New showMessageDelegate(AddressOf showAdminPasswordInputView))
                    If myDialogResult = DialogResult.Cancel Then
                        progressResume()
                        LastError = ESDKLIBERROR.USER_CANCEL
                        Return False
                    End If
                    m_DeviceManagementInfo = frmAdminPasswordInputView.DeviceManagementInfo
                    progressResume()
                End If
            Next

            ' 認証解除後、一定時間クリア出来ないデータがある為、
            ' 0.1秒 ウェイト
            If AFTER_LOGIN_WAIT <> 0 Then System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)

            'WSDL取得
            GetWsdlInf()

            RaiseEvent NextProgress(30)
            ' The common admin data is always read; the SystemConfiguration data below is read
            ' only when it is configured to load from the device.
            If GetAdminDataCommon() = False Then
                Return False
            End If


            Dim setting As CLoadConfig = m_DeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.SystemConfiguration)
            If setting.DoLoad AndAlso setting.LoadOption = ELoadOption.FromDevice Then
                If GetAdminData() = False Then
                    Return False
                End If
            End If
            RaiseEvent NextProgress(50)

            'Get Authentication
            setting = m_DeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.Authentication)
            If setting.DoLoad AndAlso setting.LoadOption = ELoadOption.FromDevice Then
                If GetAuthData() = False Then
                    Return False
                End If
            End If
            RaiseEvent NextProgress(80)

            'Get DeviceAddress
            setting = m_DeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.Address)
            If setting.DoLoad AndAlso setting.LoadOption = ELoadOption.FromDevice Then
                If GetAddressData() = False Then
                    Return False
                End If
            End If
            RaiseEvent NextProgress(90)

            ' Box data is read on every device load. The box limit comes from the user box
            ' configuration held in m_targetDevice at this point, converted to Integer.
            If GetBoxData(CType(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox, Integer)) = False Then
                Return False
            End If

            ' setting still holds the Address configuration here, so box names are written into
            ' the abbreviation and program-key entries only when addresses were read from the
            ' device.
            If setting.DoLoad AndAlso setting.LoadOption = ELoadOption.FromDevice Then
                CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.AbbrCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
            End If

            Return True
        Catch ex As Exception
        Finally
            Try
                ' The Finally reports 100 percent on every exit that reaches it, failures and
                ' cancels included. An exception caught above makes the function return False, the
                ' Boolean default.
                RaiseEvent NextProgress(100)

                ' The SDK error detail is read before logout and disconnect, while the failing
                ' session still exists.
                If LastError <> ESDKLIBERROR.NO_ERROR Then
                    ' エラーに対するSDKのエラー内容を保存
                    GetLastOpenApiError()
                End If

                ' 認証解除後、一定時間クリア出来ないデータがある為、
                ' 0.1秒 ウェイト
                If AFTER_LOGIN_WAIT <> 0 Then System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)

                ' ログアウト
                Logout()

                ' 認証解除後、一定時間クリア出来ないデータがある為、
                ' 0.1秒 ウェイト
                If AFTER_LOGIN_WAIT <> 0 Then System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)

                ' デバイス切断
                DisConnect()

                Try
                    ' ログファイルを閉じる
                    If myLogger IsNot Nothing Then
                        myLogger.Close()
                    End If
                Catch ex As Exception
                End Try

                ' SDKを破棄
                m_sdk = Nothing

                ' Forces a collection right after the SDK reference is dropped.
                GC.Collect()

            Catch ex As Exception
            End Try
        End Try
    End Function

#Region "メンバー変数"
    '実行結果
    Private m_ResultDevice As CDevice

    ' 暗号化・復号化時に必要なキー
    Private m_CryptoKey As String

    ' 管理者パスワード獲得を行うのか
    Private m_ConfirmPassword As Boolean
    ' SSL関連の表示を行うのか
    Private m_ConfirmSsl As Boolean
    'Reload指定
    Private m_Reload As Boolean = False
    ' 処理進捗
    Public Event OnProgress(percentage As Integer)
    ' 実行結果
    Private m_ExecuteResult As Boolean
    ' CDetailInfoLoadSequence.ExecuteのParent.Invoke用
    Private m_ParentForm As Form

#End Region

#Region "Debug run"

    ''' <summary>
    ''' デバイスキャッシュの更新が必要か
    ''' </summary>
    Private Function IsOnlyGetFromLastUpdate(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean
        ' True means none of Address, Authentication or SystemConfiguration needs device data. The
        ' first function found set to DoLoad with FromDevice returns False straight away.
        Dim ret As Boolean = True
        ' 管理者パスワードを要求する場合のチェック
        ' デバイスから読み込むよう指定された機能は要求を行う必要がある

        Dim myLoadConfig As CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.Address)
        If myLoadConfig.DoLoad AndAlso myLoadConfig.LoadOption = ELoadOption.FromDevice Then
            Return False
        End If
        myLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.Authentication)
        If myLoadConfig.DoLoad AndAlso myLoadConfig.LoadOption = ELoadOption.FromDevice Then
            Return False
        End If
        myLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(EFunction.SystemConfiguration)
        If myLoadConfig.DoLoad AndAlso myLoadConfig.LoadOption = ELoadOption.FromDevice Then
            Return False
        End If

        Return True
    End Function
#End Region


    Private frmSSLWarning As DRADEVIO.bt.psa.v2.SdkLib.Gui.FSSLWarning
    Private frmAdminPasswordInputView As DRADEVIO.bt.psa.v2.SdkLib.Gui.AdminPasswordInputView
    Private frmCommunicationSetting As DRADEVIO.bt.psa.v2.SdkLib.Gui.FCommunicationSetting
    Private frmSSLNone_Warning As DRADEVIO.bt.psa.v2.SdkLib.Gui.FSSLNone

    ''' <summary>
    ''' All four dialogs share this field. Each caller resets it to None before the Invoke, so a
    ''' result left by an earlier dialog is not read as the new one.
    ''' </summary>
    Dim myDialogResult As DialogResult


    ''' <summary>
    ''' A parameterless delegate so that each show method below can be passed to
    ''' m_ParentForm.Invoke.
    ''' </summary>
    Delegate Sub showMessageDelegate()

    ''' <summary>
    ''' Each show method opens its dialog modally with m_ParentForm as owner and stores the result
    ''' in myDialogResult.
    ''' </summary>
    Private Sub showSSLFrmMessage()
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
End Class
End Namespace
