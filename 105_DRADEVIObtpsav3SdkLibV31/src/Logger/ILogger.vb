' Declares the logging contract. It covers level-tagged logging per method with header and footer
' lines, per-device user log entries whose level defaults to "I", XML logging of a message or of a
' service request and response pair, and Close.
Namespace Logger

  ''' <summary>
  ''' ロガーインターフェース
  ''' </summary>
  Public Interface ILogger

    Property ClassName() As String

    ReadOnly Property FileName() As String

    Sub log(ByVal logLevel As String, ByVal sMethodName As String, ByVal sLog As String)

    Sub LogHeader(ByVal sMessage As String)

    Sub LogFooter(ByVal sMessage As String)

    Sub UserLog(ByVal IPAddress As String, ByVal DeviceName As String, ByVal sLog As String, Optional ByVal Level As String = "I")

    Sub XmlLog(ByVal sMethodName As String, ByVal sMessage As String)

    Sub XmlLog(ByVal sServiceName As String, ByVal sRequest As String, ByVal sResponse As String)

    Sub Close()

  End Interface

End Namespace
