Namespace Logger
  ''' <summary>
  ''' Logger インターフェース
  ''' </summary>
  ''' <remarks></remarks>
  Public Interface ILogger

    ''' <summary>
    ''' クラス名
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Property ClassName() As String

    ''' <summary>
    ''' ファイル名
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ReadOnly Property FileName() As String

    ''' <summary>
    ''' ログ出力関数
    ''' </summary>
    ''' <param name="logLevel"></param>
    ''' <param name="sMethodName"></param>
    ''' <param name="sLog"></param>
    ''' <remarks></remarks>
    Sub log(ByVal logLevel As String, ByVal sMethodName As String, ByVal sLog As String)


    ''' <summary>
    ''' ログ出力関数
    ''' </summary>
    ''' <param name="sMessage"></param>
    ''' <remarks></remarks>
    Sub LogHeader(ByVal sMessage As String)

    ''' <summary>
    ''' ログ出力関数
    ''' </summary>
    ''' <param name="sMessage"></param>
    ''' <remarks></remarks>
    Sub LogFooter(ByVal sMessage As String)

    ''' <summary>
    ''' ユーザー用ログを出力する（USER.LOG）
    ''' </summary>
    ''' <param name="IPAddress">対象デバイスのIPアドレス</param>
    ''' <param name="DeviceName">対象デバイス名</param>
    ''' <param name="sLog">ログの内容</param>
    ''' <param name="Level">ログのレベル。"I":正常メッセージ, "E":エラーメッセージ, "T":通信ログ</param>
    ''' <remarks></remarks>
    Sub UserLog(ByVal IPAddress As String, ByVal DeviceName As String, ByVal sLog As String, Optional ByVal Level As String = "I")

    ''' <summary>
    ''' デバック用：SDKの呼び出しIN/OUTをログに残す
    ''' </summary>
    ''' <param name="sMethodName">メソッド名</param>
    ''' <param name="sMessage">ログの内容(XML形式）</param>
    ''' <remarks></remarks>
    Sub XmlLog(ByVal sMethodName As String, ByVal sMessage As String)

    ''' <summary>
    ''' クライアント⇔PXM間のデータ送受信時に使用する
    ''' </summary>
    ''' <param name="sServiceName"></param>
    ''' <param name="sRequest"></param>
    ''' <param name="sResponse"></param>
    ''' <remarks></remarks>
    Sub XmlLog(ByVal sServiceName As String, ByVal sRequest As String, ByVal sResponse As String)


    ''' <summary>
    ''' ログファイルのClose
    ''' </summary>
    ''' <remarks></remarks>
    Sub Close()

  End Interface

End Namespace
