' Runs the progress signals for a device date-time read through the IComExecutable members.
' Execute pumps the message loop, reports 100 percent and makes sure the inherited m_targetDevice
' holds an object. It then raises TakEnd. The Device property reads and writes that same inherited
' field, so a device set before Execute is the one Device returns afterwards. The error and fault
' properties pass straight through to the inherited m_LastError and m_Fault.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.available.device
Imports DRADEVIO.bt.psa.v4.available.group

Namespace SdkLibV42.ComSequence

    ''' <summary>
    ''' DRADEVIO.bt.psa.v4.SdkLibV42.ComSequence.CDateTimeGetSequence
    ''' </summary>
    ''' <remarks>
    ''' 日時取得シーケンスクラス
    ''' </remarks>
    Public Class CDateTimeGetSequence
        Inherits CSdkSequence
        Implements IComExecutable

        ''' <param name="percentage"></param>
        Public Event OnProgress(ByVal percentage As Integer)

        ''' <summary>機器情報　結果用</summary>
        Private m_ResultDevice As CDevice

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
        Public Sub New(ByVal _LogFolder As String, ByVal _DataFolder As String)
            ' The base class receives only the two folders; this sequence adds no settings of its
            ' own.
            MyBase.New(_LogFolder, _DataFolder)
        End Sub

        ''' <summary>
        ''' 実行処理
        ''' </summary>
        Public Sub Execute() Implements IComExecutable.Execute
            ' Pending window messages are handled first so the progress form can refresh.
            System.Windows.Forms.Application.DoEvents()
            ' This step reports 100 percent at once, before the device object is checked.
            RaiseEvent NextProgress(100)
            ' Execute keeps a target device set through the Device property. Only when none
            ' was set does it construct a new CDevice.
            If m_targetDevice Is Nothing Then
                ' From here on, Device returns an object after Execute even when the caller never
                ' set one.
                m_targetDevice = New CDevice()
            End If

            ' Raised on every pass through Execute, after the device check.
            RaiseEvent TakEnd()
        End Sub

        ''' <summary>
        ''' 指定されたデバイスから時刻取得処理
        ''' </summary>
        ''' <param name="_Device">取得対象機器</param>
        ''' <param name="_DeviceManagementInfo">認証鍵</param>
        ''' <returns>処理成否</returns>
        Public Function GetDeviceDateTimeInfo(ByVal _Device As CDevice, ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean
        End Function
        ''' <summary>
        ''' デバイス管理者確認処理
        ''' </summary>
        ''' <param name="m_DeviceManagementInfo">バックアップ用デバイスマネージメントインフォ</param>
        ''' <returns>対象機器の管理者であればTrueを返す</returns>
        Public Function ConfirmAdmin(ByVal m_DeviceManagementInfo As CDeviceManagementInfo) As Boolean
        End Function

        ''' <summary>Properties処理対象デバイス、設定済みであることが前提</summary>
        Public Property Device() As CDevice Implements IComExecutable.Device
            Set(ByVal value As CDevice)
                ' This writes the inherited m_targetDevice, which Execute keeps.
                Me.m_targetDevice = value
            End Set
            Get
                ' Before Execute this is Nothing unless a caller set a device.
                Return Me.m_targetDevice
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
                ' faultcode is stored as text. CInt throws InvalidCastException if the text is not
                ' a number.
                Return CInt(MyBase.m_Fault.faultcode)
            End Get
            Set(ByVal value As Integer)
                ' Stored as decimal text, so 7 becomes "7", and the getter converts it back with
                ' CInt.
                MyBase.m_Fault.faultcode = CStr(value)

            End Set
        End Property
        ''' <summary>Properties最終SDKエラー取得セッタ</summary>
        Public Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                ' This property both reads and writes the inherited m_LastError.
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
        ''' ウィンドウを無効
        ''' </summary>
        Private Sub progressSuspend()
            ' The listener hears of the pause before the parent form is disabled, and
            ' progressResume reverses the order. Parent must be set first.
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
                ' Returns an empty string instead of failing when the base has no logger.
                If MyBase.myLogger Is Nothing Then
                    Return ""
                End If
                Return MyBase.myLogger.FileName
            End Get
        End Property

    End Class

End Namespace
