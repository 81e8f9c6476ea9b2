' Sets the contract for a communication sequence. The caller supplies the parent form, the device
' and the device management info, then calls Execute. Afterwards it reads the result, the library
' error code, the SDK error number, the OpenAPI error detail and the log file name. While it runs,
' the four events report progress, pause and resume, status text and the end.
Imports DRADEVIO.bt.psa.v4.DataObjectV515s
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace SdkLibV515s.ComSequence

    ''' <summary>
    ''' 通信シーケンスの共通インターフェース: FCommonProgress が別スレッドで Execute を実行し、
    ''' イベントで進捗を表示する。コントローラは実行後に結果とエラー情報を読む。
    ''' </summary>
    Public Interface IComExecutable

        ''' <summary>進捗率(0-100)</summary>
        Event NextProgress(ByVal percentage As Double)
        ''' <summary>False:進捗を一時停止(ダイアログ表示中) True:再開</summary>
        Event PauseProgress(ByVal IsResume As Boolean)
        ''' <summary>処理終了</summary>
        Event TakEnd()
        ''' <summary>実行状況の表示文字列</summary>
        Event NextDevice(ByVal sStatus As String)

        Sub Execute()

        Property Parent() As System.Windows.Forms.Form
        Property Device() As CDevice
        Property DeviceManagementInfo() As CDeviceManagementInfo
        Property LastErrorInfo() As CSdkSequence.ESDKLIBERROR
        Property LastSdkErrorInfo() As Integer
        Property LastOpenAPIErrorDetail() As String
        ReadOnly Property ExecuteResult() As Boolean
        ReadOnly Property LogFileName() As String

    End Interface

End Namespace
