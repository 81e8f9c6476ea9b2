' Checks that the stored device credentials give administrator access. Execute reports progress
' 10, then runs ConfirmAdmin, then raises TakEnd. ConfirmAdmin connects through the base sequence
' and logs in. On every path it then logs out if an auth key is held and closes the log. The
' outcome is kept in ExecuteResult and LastErrorInfo before TakEnd is raised, so TakEnd handlers
' can read both. DeviceManagementInfo must be set before Execute, because Execute passes the base
' field that property writes. The other properties forward to fault and logger state held by the
' base class. The private helpers read the load configuration and toggle the parent form.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.available.device
Imports DRADEVIO.bt.psa.v4.available.group


Namespace SdkLibV41.ComSequence

    ''' <summary>
    ''' DRADEVIO.bt.psa.v4.SdkLibV41.ComSequence.CConfirmAdminSequence
    ''' </summary>
    ''' <remarks>
    ''' 機器の管理者確認シーケンスクラス
    ''' </remarks>
    Public Class CConfirmAdminSequence
        Inherits CSdkSequence
        Implements IComExecutable

        Public Event OnProgress(ByVal percentage As Integer)

        ''' <summary>機器情報　結果用</summary>
        Private m_ResultDevice As CDevice
        ''' <summary>暗号鍵　機器へアクセスする際に使用</summary>
        Private m_CryptoKey As String

        ''' <summary>実行結果　True:成功 False:失敗</summary>
        Private m_ExecuteResult As Boolean
        ''' <summary>本処理のフォーム</summary>
        Private m_Parent As System.Windows.Forms.Form

        ''' <summary>PauseProgress[_ToggleProgress]</summary>
        Public Event PauseProgress(ByVal FormEnable As Boolean) Implements IComExecutable.PauseProgress
        ''' <summary>TakEnd[_CloseProgress]</summary>
        Public Event TakEnd() Implements IComExecutable.TakEnd
        ''' <summary>NextProgress[_ChangeProgress]</summary>
        Public Event NextProgress(ByVal percentage As Double) Implements IComExecutable.NextProgress
        ''' <summary>NextDevice[_ChangeDeviceLabels]</summary>
        Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <param name="_LogFolder">ログフォルダ</param>
        ''' <param name="_DataFolder">データフォルダ</param>
        ''' <param name="_CryptoKey">暗号鍵</param>
        Public Sub New(ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String)
            MyBase.New(_LogFolder, _DataFolder)
            Me.m_CryptoKey = _CryptoKey
        End Sub

        ''' <summary>
        ''' 実行処理
        ''' </summary>
        Public Sub Execute() Implements IComExecutable.Execute
            ' Lets pending window messages run, so a progress form can repaint before ConfirmAdmin
            ' runs on this thread.
            System.Windows.Forms.Application.DoEvents()
            ' Progress is reported once, at 10, before the check; nothing here raises a later
            ' value.
            RaiseEvent NextProgress(10)

            ' The result is stored before TakEnd, so TakEnd handlers read the new ExecuteResult.
            ' ConfirmAdmin catches its own exceptions, so TakEnd is reached whether the check
            ' succeeds or fails.
            Me.m_ExecuteResult = Me.ConfirmAdmin(Me.m_DeviceManagementInfo)

            RaiseEvent TakEnd()
        End Sub

        ''' <summary>
        ''' デバイス管理者確認処理
        ''' </summary>
        ''' <param name="m_DeviceManagementInfo">バックアップ用デバイスマネージメントインフォ</param>
        ''' <returns>対象機器の管理者であればTrueを返す</returns>
        Public Function ConfirmAdmin(ByVal m_DeviceManagementInfo As CDeviceManagementInfo) As Boolean
            ' Cleared first so that an error code from an earlier call is not reported after a
            ' success. The parameter shadows the base field of the same name, so Connect receives
            ' the argument, not the stored DeviceManagementInfo.
            MyBase.m_LastError = ESDKLIBERROR.NO_ERROR
            Try
                ' 装置に接続(管理者パスワードで接続確認)
                If Not MyBase.Connect(m_DeviceManagementInfo) Then
                    ' Each failed step sets its own code, so LastErrorInfo tells CONNECT apart
                    ' from LOGIN; login is never tried when connecting fails.
                    MyBase.m_LastError = ESDKLIBERROR.CONNECT
                    Return False
                End If
                ' 管理者ログイン
                If Not MyBase.Login() Then
                    MyBase.m_LastError = ESDKLIBERROR.LOGIN
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' Any exception from Connect or Login maps to UNKNOWN, and the exception itself is
                ' not kept.
                MyBase.m_LastError = ESDKLIBERROR.UNKNOWN
                Return False
            Finally
                ' ログアウトしてログを閉じる
                Try
                    ' Runs after every Return above, before the value reaches the caller. Logout
                    ' is called only when the base holds a non-empty auth key, so a failed connect
                    ' does not try to log out. Errors here are swallowed so they cannot replace
                    ' the result or the error code. Because the logger is closed on every path,
                    ' each call ends this sequence's log.
                    If Not String.IsNullOrEmpty(MyBase.m_AuthKey) Then MyBase.Logout()
                    MyBase.myLogger.Close()
                Catch ex As Exception
                End Try
            End Try
        End Function

        ''' <summary>Properties受渡し用デバイス情報</summary>
        Public Property Device() As CDevice Implements IComExecutable.Device
            Set(ByVal value As CDevice)
                Me.m_ResultDevice = value
            End Set
            Get
                Return Me.m_ResultDevice
            End Get
        End Property

        ''' <summary>
        ''' Properties実行結果取得セッタ
        ''' </summary>
        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                Return Me.m_ExecuteResult
            End Get
        End Property

        ''' <summary>親フォーム（モーダレス使用対策）</summary>
        Public Property Parent() As System.Windows.Forms.Form Implements IComExecutable.Parent
            Get
                Return Me.m_Parent
            End Get
            Set(ByVal value As System.Windows.Forms.Form)
                Me.m_Parent = value
            End Set
        End Property

        ''' <summary>
        ''' SDKバックアップ用デバイス情報
        ''' </summary>
        Public Property DeviceManagementInfo() As CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                Return Me.m_DeviceManagementInfo
            End Get
            Set(ByVal value As CDeviceManagementInfo)
                Me.m_DeviceManagementInfo = value
            End Set
        End Property

        ''' <summary>Properties最終SDKコードエラー取得セッタ</summary>
        Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                ' CInt parses the fault code text, so a non-numeric fault code throws
                ' InvalidCastException here. The setter stores the value with CStr, so setting 5
                ' stores "5" and reads back as 5.
                Return CInt(MyBase.m_Fault.faultcode)
            End Get
            Set(ByVal value As Integer)
                MyBase.m_Fault.faultcode = CStr(value)

            End Set
        End Property
        ''' <summary>Properties最終SDKエラー取得セッタ</summary>
        Public Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                Return MyBase.m_LastError
            End Get
            Set(ByVal value As ESDKLIBERROR)
                MyBase.m_LastError = value
            End Set
        End Property
        ''' <summary>Properties最終OpenAPIエラー詳細取得セッタ</summary>
        Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                Return MyBase.m_Fault.faultstring
            End Get
            Set(ByVal Value As String)

                MyBase.m_Fault.faultstring = Value
            End Set
        End Property

        ''' <summary>
        ''' アドレス帳データ・機器設定をロードするか判断
        ''' </summary>
        ''' <param name="_DeviceManagementInfo">バックアップのデバイス情報</param>
        ''' <returns>ロードする場合はTrue, しない場合はFalseを返す</returns>
        ''' <remarks>アドレス帳・機器設定のいずれかがロードされる場合True</remarks>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean
            'アドレス帳データに係る項目を確認
            If (Me.isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.AddressBook)) Then
                ' Checks run in the order address book, device settings, device info, and stop at
                ' the first match. True means at least one of the three is set to load with admin
                ' confirmation.
                Return True
            End If

            '機器設定に係る項目を確認
            If (Me.isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.DeviceSetting)) Then
                Return True
            End If

            'デバイス情報に係る項目を確認
            If (Me.isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.DeviceInfo)) Then
                Return True
            End If

            Return False
        End Function


        ''' <summary>
        ''' アドレス帳データ・機器設定をロードするか判断
        ''' </summary>
        ''' <param name="_DeviceManagementInfo">バックアップのデバイス情報</param>
        ''' <param name="_Function">機能項目</param>
        ''' <returns>ロードする場合はTrue, しない場合はFalseを返す</returns>
        ''' <remarks>アドレス帳・機器設定のいずれかがロードされる場合True</remarks>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo, _
                                          ByVal _Function As CEnumDefine.EFunction) As Boolean
            ' A function counts only when DoLoad is on and its LoadOption is
            ' LoadFromDevice_Confirm_Admin; DoLoad with any other option gives False.
            Dim _loadConfig As CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
            If _loadConfig.DoLoad AndAlso _
                _loadConfig.LoadOption = CEnumDefine.ELoadOption.LoadFromDevice_Confirm_Admin Then
                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' ウィンドウを無効
        ''' </summary>
        Private Sub progressSuspend()
            ' Listeners are notified before the parent is disabled, and progressResume re-enables
            ' before notifying, so the two calls mirror each other. Both need Parent set;
            ' otherwise m_Parent is Nothing and the Enabled access throws.
            RaiseEvent PauseProgress(False)
            Me.m_Parent.Enabled = False
        End Sub

        ''' <summary>
        ''' ウィンドウを再度有効
        ''' </summary>
        Private Sub progressResume()
            Me.m_Parent.Enabled = True
            RaiseEvent PauseProgress(True)
        End Sub


        ''' <summary>
        ''' Properties処理シーケンスのログファイル名取得
        ''' </summary>
        Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                If MyBase.myLogger Is Nothing Then
                    ' With no logger in the base, callers get an empty name instead of an
                    ' exception.
                    Return ""
                End If
                Return MyBase.myLogger.FileName
            End Get
        End Property

    End Class

End Namespace
