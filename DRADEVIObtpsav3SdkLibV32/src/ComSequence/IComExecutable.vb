Imports PluginInterface = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace ComSequence

  ''' <summary>
  ''' ComExecutableインターフェースです
  ''' </summary>
  ''' <remarks></remarks>
  Public Interface IComExecutable

    ''' <summary>
    ''' This is the contract every sequence handed to the progress dialog meets. Controllers set
    ''' DeviceManagementInfo, and in some cases Device, before Execute. They read ExecuteResult,
    ''' LastSdkErrorInfo and LastOpenAPIErrorDetail after it. LastSdkErrorInfo is an integer that
    ''' controllers cast to CSdkSequence.ESDKLIBERROR.
    ''' </summary>
    ReadOnly Property LogFileName() As String

#Region "Event"

    ''' <summary>
    ''' 通信終了イベントハンドラ
    ''' </summary>
    ''' <remarks></remarks>
    Delegate Sub TakEndEventHandler()

    Event TakEnd As TakEndEventHandler

    ''' <summary>
    ''' プログレス中断イベント
    ''' </summary>
    Event PauseProgress(ByVal OnOff As Boolean)

    ''' <summary>
    ''' プログレス表示開始イベント
    ''' </summary>
    Event NextProgress(ByVal percent As Double)

#End Region

#Region "Property"

    ''' <summary>Windows.Forms.Formクラスのインスタンスを保持します.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Property Parent() As Form

    ''' <summary>SOAPエラー内容
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Property LastOpenAPIErrorDetail() As String

    ''' <summary>実行時エラー内容
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Property LastSdkErrorInfo() As Integer

    Property LastErrorInfo() As CSdkSequence.ESDKLIBERROR

    ''' <summary>デバイスクラスオブジェクトを保持します。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Property Device() As DataObjectV32.CDevice

    ''' <summary>通信ステートを設定する時に使用するプロパティです。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Property DeviceManagementInfo() As PluginInterface.DeviceManagement.CDeviceManagementInfo

    ''' <summary>実行結果をセットします。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ReadOnly Property ExecuteResult() As Boolean

#End Region

#Region "Method"

    ''' <summary>実行
    ''' </summary>
    ''' <remarks></remarks>
    Sub Execute()

#End Region

  End Interface

End Namespace
