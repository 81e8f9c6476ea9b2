' Checks a device's administrator credentials by connecting and logging in, then always logging
' out and closing the log. Execute is the entry point. It lets the UI process pending messages,
' raises NextProgress, and runs ConfirmAdmin on the management info held in the base class. It
' then stores the Boolean outcome and raises TakEnd. ConfirmAdmin records which stage failed in
' the base's m_LastError, which LastErrorInfo exposes, while the SDK fault code and text are read
' through m_Fault. Callers set DeviceManagementInfo, and Parent if suspend or resume is used,
' before Execute, and read ExecuteResult and LastErrorInfo once TakEnd arrives.
Imports System.Windows.Forms

Imports DRADEVIO.bt.psa.v4.DataObjectV515s
Imports DRADEVIO.bt.psa.v2.DataObject.Attribute
Imports DRADEVIO.bt.psa.v2.SdkLib

Namespace SdkLibV515s.ComSequence

    ''' <summary>
    ''' 管理者情報認証用シーケンスクラス(V50)
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConfirmAdminSequence
        Inherits CSdkSequence
        Implements IComExecutable

#Region "Constructor"
        ''' <summary>
        ''' インスタンスを初期化する。
        ''' </summary>
        ''' <param name="_LogFolder">ログ出力フォルダ</param>
        ''' <param name="_DataFolder">データファイル出力フォルダ</param>
        ''' <param name="_CryptoKey">暗号化キー</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String)
            ' The base constructor receives only the two folders; the crypto key is kept in this
            ' class's own field.
            MyBase.New(_LogFolder, _DataFolder)
            m_CryptoKey = _CryptoKey
        End Sub
#End Region

#Region "Event define"


        ''' <summary>
        ''' 処理進捗割合を通知するデリゲート型宣言
        ''' </summary>
        ''' <param name="percentage">処理進捗割合(0%～100%)</param>
        ''' <remarks></remarks>
        Public Delegate Sub OnProgressEventHandler(ByVal percentage As Integer) '進捗度(%)

        ''' <summary>
        ''' Sequence処理の進捗状況(0からセット)を通知するイベント
        ''' </summary>
        ''' <remarks></remarks>
        Public Event OnProgress As OnProgressEventHandler

#End Region

#Region " Execute "

        '内部変数(取得した管理者情報)
        Private m_ResultDevice As CDevice
        '入力値(暗号化キー)
        Private m_CryptoKey As String
        '実行結果
        Private m_ExecuteResult As Boolean
        ''' <summary>
        ''' progressSuspend and progressResume set Enabled on this form, so it must be assigned
        ''' before either runs, or a NullReferenceException follows.
        ''' </summary>
        Private m_Parent As Form

        ''' <summary>
        ''' コマンドの実行
        ''' </summary>
        ''' <remarks></remarks>
        Public Overloads Sub Execute() Implements ComSequence.IComExecutable.Execute

            ' Lets the UI thread handle pending messages, such as repainting, before the connect
            ' and login calls block it.
            System.Windows.Forms.Application.DoEvents()
            ' Reports a rate of 10 to listeners before any device work starts.
            RaiseEvent NextProgress(10)
            ' Passes the base class's management info field, the one set through
            ' DeviceManagementInfo. Only the Boolean is kept here; the reason for a failure is
            ' left in LastErrorInfo.
            m_ExecuteResult = Me.ConfirmAdmin(m_DeviceManagementInfo)

            ' Raised after m_ExecuteResult is stored, so handlers read the final outcome. It fires
            ' for success and failure alike, because ConfirmAdmin catches its own exceptions.
            RaiseEvent TakEnd()

        End Sub

        ''' <summary>
        ''' Returns True only when Connect and then Login both succeed. The parameter shares the
        ''' field's name and hides it inside this method. The error code is reset first, so a code
        ''' left by an earlier call does not survive a successful one.
        ''' </summary>
        Public Overloads Function ConfirmAdmin(ByVal m_DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As Boolean
            ' SdkLibV345's check: connect with the administrator password, log in, log out.
            MyBase.m_LastError = ESDKLIBERROR.NO_ERROR
            ' The Finally block runs on every exit, including the early returns, so logout and log
            ' closing never depend on which step failed.
            Try
                ' 装置に接続(管理者パスワードで接続確認)
                If Not MyBase.Connect(m_DeviceManagementInfo) Then
                    ' CONNECT tells the caller that login was never tried.
                    MyBase.m_LastError = ESDKLIBERROR.CONNECT
                    Return False
                End If
                ' 管理者ログイン
                If Not MyBase.Login() Then
                    ' LOGIN means the connection worked but the credentials were refused.
                    MyBase.m_LastError = ESDKLIBERROR.LOGIN
                    Return False
                End If
                ' The Finally still runs after this return, so the session is logged out even on
                ' success; the check leaves no open session behind.
                Return True
            Catch ex As Exception
                ' Any exception from Connect or Login becomes UNKNOWN; the exception itself is not
                ' kept.
                MyBase.m_LastError = ESDKLIBERROR.UNKNOWN
                Return False
            Finally
                ' ログアウトしてログを閉じる
                Try
                    ' Logout is skipped when the base's auth key is Nothing or empty.
                    If Not String.IsNullOrEmpty(MyBase.m_AuthKey) Then MyBase.Logout()
                    ' The logger is closed on every call. The inner Try discards exceptions from
                    ' logout or close, so they cannot replace the return value already chosen.
                    MyBase.myLogger.Close()
                Catch ex As Exception
                End Try
            End Try
        End Function

#End Region

#Region " Property "

        ''' <summary>
        ''' コマンド実行の結果取得された機器情報を返す。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Device() As CDevice Implements ComSequence.IComExecutable.Device
            Get
                ' Returns only what was last assigned through the setter; Execute does not assign
                ' it.
                Return m_ResultDevice
            End Get
            Set(ByVal value As CDevice)
                m_ResultDevice = value
            End Set
        End Property

        ''' <summary>
        ''' コマンドの実行結果を返す。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ExecuteResult() As Boolean Implements ComSequence.IComExecutable.ExecuteResult
            Get
                ' False until Execute has run, and False after any failed stage.
                Return m_ExecuteResult
            End Get
        End Property

        ''' <summary>
        ''' 親フォームオブジェクトをセット
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Parent() As System.Windows.Forms.Form Implements ComSequence.IComExecutable.Parent
            Get
                Return m_Parent
            End Get
            Set(ByVal value As System.Windows.Forms.Form)
                m_Parent = value
            End Set
        End Property

        ''' <summary>
        ''' コマンドの進捗一時停止を通知する。
        ''' </summary>
        ''' <remarks></remarks>
        Public Event PauseProgress(ByVal isRunning As Boolean) Implements ComSequence.IComExecutable.PauseProgress

        ''' <summary>
        ''' コマンド終了を通知する
        ''' </summary>
        ''' <remarks></remarks>
        Public Event TakEnd() Implements ComSequence.IComExecutable.TakEnd

        ''' <summary>
        ''' 処理対象となる装置の管理情報をセット／取得する。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shadows Property DeviceManagementInfo() As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo _
            Implements ComSequence.IComExecutable.DeviceManagementInfo
            Get
                ' Shadows the base member but reads and writes the base field that Execute hands
                ' to ConfirmAdmin, so it must be set before Execute.
                Return Me.m_DeviceManagementInfo
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
                Me.m_DeviceManagementInfo = value
            End Set
        End Property

        ''' <summary>
        ''' 最後に発生したSDKのErrorInfoを取得する。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shadows Property LastSdkErrorInfo() As Integer Implements ComSequence.IComExecutable.LastSdkErrorInfo
            Get
                ' faultcode is held as a string and converted here; a non-numeric code such as an
                ' empty string makes the conversion throw InvalidCastException.
                Return CType(Me.m_Fault.faultcode, Integer)
            End Get
            Set(ByVal value As Integer)
                ' Stored as its decimal text, so 12 becomes "12".
                Me.m_Fault.faultcode = CType(value, String)
            End Set
        End Property

        ''' <summary>
        ''' 最後に発生したSDKのエラー内容を取得する。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shadows Property LastErrorInfo() As CSdkSequence.ESDKLIBERROR Implements ComSequence.IComExecutable.LastErrorInfo
            Get
                ' After ConfirmAdmin this is NO_ERROR, CONNECT, LOGIN or UNKNOWN.
                Return m_LastError
            End Get
            Set(ByVal value As CSdkSequence.ESDKLIBERROR)
                m_LastError = value
            End Set
        End Property

        ''' <summary>
        ''' 最後に発生したOpenAPIのエラー内容を取得する。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LastOpenAPIErrorDetail() As String Implements ComSequence.IComExecutable.LastOpenAPIErrorDetail
            Get
                ' The fault text is returned exactly as stored in the base's fault object.
                Return Me.m_Fault.faultstring
            End Get
            Set(ByVal Value As String)
                Me.m_Fault.faultstring = Value
            End Set
        End Property

        ''' <summary>
        ''' 次の機器への処理を通知する。
        ''' </summary>
        ''' <remarks></remarks>
        Public Event NextProgress(ByVal rate As Double) Implements ComSequence.IComExecutable.NextProgress

#End Region

#Region "private Method"

        ''' <summary>
        ''' 対象の機器/ドライバだけ情報の読込指定がある場合、機器から情報を取得するかを判定
        ''' </summary>
        ''' <param name="_DeviceManagementInfo">機器管理情報</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As Boolean

            ' Checks Box, then SecurePDF, then Scan, and returns True at the first one set to load
            ' from the device; False only when none of the three is.
            If Me.isLoadFromDevice(_DeviceManagementInfo, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.Box) = True Then
                Return True
            End If
            If Me.isLoadFromDevice(_DeviceManagementInfo, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.SecurePDF) = True Then
                Return True
            End If
            If Me.isLoadFromDevice(_DeviceManagementInfo, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.Scan) = True Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' 対象の機能の情報を機器から取得するかを判定
        ''' </summary>
        ''' <param name="_DeviceManagementInfo">機器管理情報</param>
        ''' <param name="_Function">機能(スキャナ/Box/SecurePDF)</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                                          ByVal _Function As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction) As Boolean

            Dim _LoadConfig As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CLoadConfig

            _LoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)

            ' Both parts must hold: loading is switched on and its source is the device. AndAlso
            ' skips the LoadOption test when DoLoad is False.
            If _LoadConfig.DoLoad AndAlso _LoadConfig.LoadOption = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.ELoadOption.Device Then
                '機器特定の情報を読み込む
                Return True
            End If

            Return False
        End Function


        ''' <summary>
        ''' メインの処理を一時中断し、メインの処理ではイベントの制御をする。
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub progressSuspend()
            '処理の一時中断をメインに通知
            RaiseEvent PauseProgress(False)
            'メインのUIを操作不能状態へ変更
            m_Parent.Enabled = False
        End Sub

        ''' <summary>
        ''' メインの処理の進捗を再開する。
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub progressResume()
            'メインのUIの中断を解除
            m_Parent.Enabled = True
            '処理の一時中断を解除をメインに通知 
            RaiseEvent PauseProgress(True)
        End Sub

#End Region

#Region " Abstract Method Delegate"


        ''' <summary>
        ''' ログを出力するファイル名を返す
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property LogFileName() As String Implements ComSequence.IComExecutable.LogFileName
            Get
                ' Empty string when no logger exists yet.
                If Me.myLogger Is Nothing Then
                    Return ""
                Else
                    Return Me.myLogger.FileName
                End If
            End Get
        End Property

        ''' <summary>
        ''' 次の機器への処理を通知する。
        ''' </summary>
        ''' <remarks></remarks>
        Public Event NextDevice(ByVal sStatus As String) Implements ComSequence.IComExecutable.NextDevice

        ''' <summary>
        ''' HDDデータの個人BOXの削除オプションを設定する。
        ''' </summary>
        ''' <value></value>
        Public WriteOnly Property BoxDeleteOption() As EUserBoxDeleteOption
            Set(ByVal value As EUserBoxDeleteOption)
                myBoxDeleteOption = value
            End Set
        End Property

        ''' <summary>
        ''' E_Public applies until BoxDeleteOption is set.
        ''' </summary>
        Protected myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public

#End Region

    End Class

End Namespace
