' Checks whether a device accepts its administrator credentials by connecting and logging in, then
' always logging out and closing the log. The caller sets DeviceManagementInfo, and Parent if the
' pause helpers are used, then calls Execute. Execute reports progress, runs ConfirmAdmin against
' the inherited m_DeviceManagementInfo, stores the Boolean for ExecuteResult and raises TakEnd.
' The cause of a failure is kept in the inherited m_LastError, read through LastErrorInfo. Fault
' details are read through LastSdkErrorInfo and LastOpenAPIErrorDetail from the inherited m_Fault.
#Region " Option & Imports "

Option Strict Off
Option Explicit On


Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Imports DRADEVIO.bt.psa.v4.DataObjectV345

#End Region

Namespace SdkLibV345.ComSequence
    ''' <summary>デバイスの管理者権限確認クラス</summary>
    ''' <remarks></remarks>
    Public Class CConfirmAdminSequence
        Inherits CSdkSequence
        Implements IComExecutable

#Region " Delegate & Event宣言"
        ''' <summary>処理進捗通知イベント</summary>
        ''' <param name="percentage">進捗パーセント</param>
        ''' <remarks></remarks>
        Public Event OnProgress(ByVal percentage As Integer)
#End Region

#Region " Field宣言 "
        ''' <summary>操作対象となる装置（引数）</summary>
        ''' <remarks></remarks>
        Private m_ResultDevice As CDevice

        ''' <summary>暗号化キー（引数）</summary>
        ''' <remarks></remarks>
        Private m_CryptoKey As String

        ''' <summary>実行結果</summary>
        ''' <remarks></remarks>
        Private m_ExecuteResult As Boolean

        ''' <summary>親を見つける</summary>
        Private m_Parent As Form

#End Region

#Region " Interface実装部 "
        ''' <summary>Progress Bar表示の通知</summary>
        ''' <remarks></remarks>
        Public Event NextProgress(ByVal progress As Double) Implements IComExecutable.NextProgress
#End Region

#Region " Method定義 "
        ''' <summary>コンストラクタ</summary>
        ''' <remarks></remarks>
        Public Sub New(ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String)
            ' The base class receives the log and data folders; the crypto key is only kept in a
            ' field here.
            MyBase.New(_LogFolder, _DataFolder)

            m_CryptoKey = _CryptoKey
        End Sub

        ''' <summary>
        ''' 工程実行用メソッド
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Execute() Implements IComExecutable.Execute
            ' Lets pending window messages run before the connect and login, which run on the
            ' calling thread.
            Application.DoEvents()

            ' A fixed 10 is reported before the work starts; no further progress is raised by this
            ' sequence.
            RaiseEvent NextProgress(10)

            ' Uses the inherited field set through the DeviceManagementInfo property, not a
            ' separate argument, so that property must be set before Execute.
            m_ExecuteResult = ConfirmAdmin(m_DeviceManagementInfo)

            ' TakEnd is raised after the result is stored, so handlers read the final
            ' ExecuteResult. ConfirmAdmin catches its own exceptions, so this is reached on
            ' failure too.
            RaiseEvent TakEnd()
        End Sub

        ''' <summary>管理者権限の確認</summary>
        ''' <param name="m_DeviceManagementInfo">デバイス管理情報（引数）</param>
        ''' <remarks></remarks>
        Public Function ConfirmAdmin(ByVal m_DeviceManagementInfo As CDeviceManagementInfo) As Boolean
            ' Resets the error code so a code from an earlier run cannot remain after a successful
            ' check.
            MyBase.m_LastError = ESDKLIBERROR.NO_ERROR
            Try
                ' 装置に接続(管理者パスワードで接続確認)
                If Not MyBase.Connect(m_DeviceManagementInfo) Then
                    ' A failed connect stops here before any login; the Finally block still runs.
                    MyBase.m_LastError = ESDKLIBERROR.CONNECT
                    Return False
                End If
                ' 管理者ログイン
                If Not MyBase.Login() Then
                    ' Connect succeeded but the administrator login was refused, so LOGIN tells
                    ' this apart from CONNECT.
                    MyBase.m_LastError = ESDKLIBERROR.LOGIN
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' Any exception is collapsed to UNKNOWN, and the exception itself is not kept.
                MyBase.m_LastError = ESDKLIBERROR.UNKNOWN
                Return False
            Finally
                ' ログアウトしてログを閉じる
                Try
                    ' Finally runs on every return path. Logout is attempted only while m_AuthKey
                    ' is non-empty, and the inner Try swallows cleanup errors so they never
                    ' replace the Boolean result.
                    If Not String.IsNullOrEmpty(MyBase.m_AuthKey) Then MyBase.Logout()
                    ' The logger is closed at the end of each check, whether it passed or failed.
                    MyBase.myLogger.Close()
                Catch ex As Exception
                End Try
            End Try
        End Function

#End Region

#Region " IComExecutableのProperty実装 "
        ''' <summary>操作対象となる装置（引数）</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Device() As CDevice Implements IComExecutable.Device
            Get
                Return m_ResultDevice
            End Get
            Set(ByVal Value As CDevice)
                m_ResultDevice = Value
            End Set
        End Property

        ''' <summary>実行結果</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                ' False until Execute has completed once; afterwards it is the result of the
                ' latest ConfirmAdmin.
                ExecuteResult = m_ExecuteResult
            End Get
        End Property

        ''' <summary>処理起動元Form</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Parent() As System.Windows.Forms.Form Implements IComExecutable.Parent
            Get
                Parent = m_Parent
            End Get
            Set(ByVal Value As System.Windows.Forms.Form)
                m_Parent = Value
            End Set
        End Property
        ''' <summary>
        ''' progressSuspend raises this with False and progressResume raises it with True.
        ''' </summary>
        Public Event PauseProgress(ByVal pauseFlag As Boolean) Implements IComExecutable.PauseProgress
#End Region

#Region " ICommandsのProperty継承実装 "
        ''' <summary>処理実行中インジケータ</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Event TakEnd() Implements IComExecutable.TakEnd

        ''' <summary>デバイス管理情報（引数）</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DeviceManagementInfo() As CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                ' Backs the inherited field that Execute passes to ConfirmAdmin.
                Return m_DeviceManagementInfo
            End Get
            Set(ByVal Value As CDeviceManagementInfo)
                m_DeviceManagementInfo = Value
            End Set
        End Property

        ''' <summary>内部で保有するエラー情報の取得</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                ' Reads the inherited fault record's numeric code, which is separate from the enum
                ' in LastErrorInfo.
                Return m_Fault.faultcode
            End Get
            Set(ByVal value As Integer)
                m_Fault.faultcode = value
            End Set
        End Property

        ''' <summary>SDKライブラリのエラー情報</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LastErrorInfo() As CSdkSequence.ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                ' After ConfirmAdmin this is NO_ERROR, CONNECT, LOGIN or UNKNOWN.
                Return m_LastError
            End Get
            Set(ByVal value As CSdkSequence.ESDKLIBERROR)
                m_LastError = value
            End Set
        End Property

        ''' <summary>内部で保有する詳細エラーの取得</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>それぞれのオペレーションでExceptionをThrowして、それをキャッチしたメソッドでメッセージを取得する。</remarks>
        Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                Return m_Fault.faultstring
            End Get
            Set(ByVal value As String)
                m_Fault.faultstring = value
            End Set
        End Property

#End Region

#Region " ログファイルプロパティ "
        ''' <summary>ログファイル名</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ReadOnly Property LogFileName As String Implements IComExecutable.LogFileName
            Get
                ' With no logger created, an empty name is returned instead of throwing.
                If myLogger Is Nothing Then
                    Return ""
                Else
                    Return myLogger.FileName
                End If
            End Get
        End Property

#End Region

#Region " 取得有無の判断 "

        ''' <summary>
        ''' LoadConfigイベント
        ''' </summary>
        ''' <param name="_DeviceManagementInfo">Config情報を持っているデバイス</param>
        ''' <returns>if isload =true then yes else no</returns>
        ''' <remarks></remarks>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean

            'LoadConfigをDeviceする必要あり
            If Me.isLoadFromDevice(_DeviceManagementInfo, EFunction.IdentificationInfomation) = True Then
                ' True if either the identification or the network load config asks for a load.
                ' For example, Network with DoLoad True and LoadOption Local returns True even
                ' when identification is off.
                Return True
            End If
            'LoadConfigをDeviceする必要あり
            If Me.isLoadFromDevice(_DeviceManagementInfo, EFunction.Network) = True Then
                Return True
            End If

            '読込は無い
            Return False

        End Function

        ''' <summary>
        ''' Deviceからのロードが定義されているか確認する
        ''' </summary>
        ''' <param name="_DeviceManagementInfo"></param>
        ''' <param name="_Function"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _Function As EFunction) As Boolean

            'LoadConfigをDeviceする必要あり
            With _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
                ' Both conditions must hold; DoLoad True with any option other than Local gives
                ' False. LoadConfigList must hold an item for the function, or the With block has
                ' no object.
                If .DoLoad = True AndAlso _
                    .LoadOption = ELoadOption.Local Then

                    Return True

                End If
            End With

            Return False

        End Function

#End Region

        ''' <summary>
        ''' Raises the pause and then disables the parent form. Parent must be set first, or
        ''' m_Parent.Enabled throws NullReferenceException.
        ''' </summary>
        Private Sub progressSuspend()
            RaiseEvent PauseProgress(False)
            m_Parent.Enabled = False
        End Sub

        ''' <summary>
        ''' Undoes progressSuspend in reverse order, re-enabling the form before progress resumes.
        ''' </summary>
        Private Sub progressResume()
            m_Parent.Enabled = True
            RaiseEvent PauseProgress(True)
        End Sub

    End Class ' CConfirmAdminSequence
End Namespace
