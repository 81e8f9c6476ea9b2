' Holds the state for one date-time-set run and reports completion to its listeners. The
' constructor passes the log and data folders to the base sequence and keeps the transfer-mode
' flag. Execute lets pending window messages run, reports full progress and then raises TakEnd.
' The other members expose fields shared with the base sequence: the target device, the device
' management info, the last error code, and the fault code and text. progressSuspend and
' progressResume raise PauseProgress and switch the parent form off and on, so Parent must be set
' before either is called.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.available.device
Imports DRADEVIO.bt.psa.v4.available.group

Namespace SdkLibV41.ComSequence

    ''' <summary>
    ''' DRADEVIO.bt.psa.v4.SdkLibV41.ComSequence.CDateTimeSetSequence
    ''' </summary>
    ''' <remarks>
    ''' 日時設定シーケンスクラス
    ''' </remarks>
    Public Class CDateTimeSetSequence
        Inherits CSdkSequence
        Implements IComExecutable

        ''' <param name="percentage"></param>
        Public Event OnProgress(ByVal percentage As Integer)

        ''' <summary>自機のシステム時刻転送モード　True：転送する　False:転送しない</summary>
        Private m_SetToPcDateTime As Boolean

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
        ''' <param name="_SetToPcDateTime">時刻転送モード　True：転送する　False:転送しない</param>
        Public Sub New(ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _SetToPcDateTime As Boolean)
            ' The base sequence receives both folders, and this class keeps only the transfer
            ' flag.
            MyBase.New(_LogFolder, _DataFolder)
            Me.m_SetToPcDateTime = _SetToPcDateTime
        End Sub

        ''' <summary>
        ''' 実行処理
        ''' </summary>
        Public Sub Execute() Implements IComExecutable.Execute
            ' Window messages already queued on the calling thread are processed before the
            ' completion events are raised.
            System.Windows.Forms.Application.DoEvents()

            ' Full progress is raised before TakEnd, so listeners see 100 percent before the end
            ' signal.
            RaiseEvent NextProgress(100)

            RaiseEvent TakEnd()
        End Sub

        ''' <summary>
        ''' 設定されたデバイスへ時刻設定処理
        ''' </summary>
        Private Function SetDeviceDateTimeInfo() As Boolean
        End Function

        ''' <summary>Properties処理対象デバイス、設定済みであることが前提</summary>
        Public Property Device() As CDevice Implements IComExecutable.Device
            Set(ByVal value As CDevice)
                ' Reads and writes the base field m_targetDevice, not m_ResultDevice, so whatever
                ' the caller assigns is what the getter returns.
                Me.m_targetDevice = value
            End Set
            Get
                Return Me.m_targetDevice
            End Get
        End Property

        ''' <summary>
        ''' Properties実行結果取得セッタ
        ''' </summary>
        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                ' The Boolean field starts as False.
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
                ' Shares the base field m_DeviceManagementInfo, so the base sequence sees the same
                ' management info the caller set here.
                Return Me.m_DeviceManagementInfo
            End Get
            Set(ByVal value As CDeviceManagementInfo)
                Me.m_DeviceManagementInfo = value
            End Set
        End Property

        ''' <summary>Properties最終SDKコードエラー取得セッタ</summary>
        Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                ' The fault code is held as text and converted with CInt, so a stored "12" reads
                ' back as 12, and text that is not numeric throws.
                Return CInt(MyBase.m_Fault.faultcode)
            End Get
            Set(ByVal value As Integer)
                ' Stored as text, so 5 becomes "5" and reads back through the getter as 5.
                MyBase.m_Fault.faultcode = CStr(value)

            End Set
        End Property
        ''' <summary>Properties最終SDKエラー取得セッタ</summary>
        Public Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                Return MyBase.m_LastError
            End Get
            Set(ByVal value As ESDKLIBERROR)
                ' Writes straight to the base error field that the other sequence methods also
                ' read.
                MyBase.m_LastError = value
            End Set
        End Property
        ''' <summary>Properties最終OpenAPIエラー詳細取得セッタ</summary>
        Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                Return MyBase.m_Fault.faultstring
            End Get
            Set(ByVal Value As String)

                ' Overwrites the fault text in the shared base fault object.
                MyBase.m_Fault.faultstring = Value
            End Set
        End Property

        ''' <summary>
        ''' ウィンドウを無効
        ''' </summary>
        Private Sub progressSuspend()
            ' The pause event is raised before the form is disabled, and progressResume reverses
            ' this order, re-enabling the form before it signals resume.
            RaiseEvent PauseProgress(False)
            ' This dereferences m_Parent, so a Nothing parent throws here.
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
                ' Without a logger, an empty string is returned instead of throwing.
                If MyBase.myLogger Is Nothing Then
                    Return ""
                End If
                Return MyBase.myLogger.FileName
            End Get
        End Property

    End Class

End Namespace
