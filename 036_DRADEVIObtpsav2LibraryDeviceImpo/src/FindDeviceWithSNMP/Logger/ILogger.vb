Option Strict On
Namespace FindDeviceWithSNMP.Logger

    Public Interface ILogger

        Property ClassName As String

        ''' <summary>
        ''' Read-only here, so callers can find the log file but cannot redirect it through this
        ''' interface.
        ''' </summary>
        ReadOnly Property FileName As String

        Sub log(ByVal logLevel As String, ByVal sMethodName As String, ByVal sLog As String)

        Sub LogHeader(ByVal sMessage As String)

        Sub LogFooter(ByVal sMessage As String)

        ''' <summary>
        ''' Callers that omit Level log at level "I"; the level is a free string, not a checked set.
        ''' </summary>
        Sub UserLog(ByVal IPAddress As String, ByVal DeviceName As String, ByVal sLog As String, Optional ByVal Level As String = "I")

        ''' <summary>
        ''' Log nội dung của XML data
        ''' </summary>
        ''' <param name="sMethodName">Method name</param>
        ''' <param name="sMessage">XML data</param>
        Sub XmlLog(ByVal sMethodName As String, ByVal sMessage As String)

        ''' <summary>
        ''' Log nội dung của SOAP - XML
        ''' </summary>
        ''' <param name="sServiceName">Service name</param>
        ''' <param name="sRequest">SOAP Request</param>
        ''' <param name="sResponse">SOAP Response</param>
        Sub XmlLog(ByVal sServiceName As String, ByVal sRequest As String, ByVal sResponse As String)

        Sub Close()

    End Interface

End Namespace
