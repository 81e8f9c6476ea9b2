Option Strict On

Imports System.Windows.Forms
Imports lc = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace ComSequence
  ''' <summary>
  ''' SDK処理を実行するインターフェース
  ''' </summary>
  ''' <remarks></remarks>
  Public Interface IComExecutable

    ''' <summary>
    ''' 処理を実行する
    ''' </summary>
    ''' <remarks></remarks>
    Sub Execute()


    ''' <summary>
    ''' Each implementing class must declare and raise these events itself, and callers can attach
    ''' handlers through the interface type with AddHandler.
    ''' </summary>
    Event NextProgress(ByVal percent As Double)
    Event PauseProgress(ByVal OnOff As Boolean)


    Delegate Sub TakEndEventHandler()
    Event TakEnd As TakEndEventHandler

    ''' <summary>
    ''' 呼び出し元フォーム
    ''' 子フォームをモーダル表示するときに必要
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Property Parent() As Form

    ''' <summary>
    ''' 最後のOpenAPIエラー情報
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Property LastSdkErrorInfo() As Integer

    ''' <summary>最後のエラー</summary>
    Property LastErrorInfo() As CSdkSequence.ESDKLIBERROR

    ''' <summary>
    ''' 対象デバイス情報
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Property Device() As DataObjectV23.CDevice

    ''' <summary>
    ''' 対象デバイスの接続情報（新v2）
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Property DeviceManagementInfo() As lc.DeviceManagement.CDeviceManagementInfo

    ''' <summary>
    ''' 処理実行結果
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ReadOnly Property ExecuteResult() As Boolean

    ''' <summary>
    ''' ログファイル名
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ReadOnly Property LogFileName() As String

  End Interface

End Namespace
