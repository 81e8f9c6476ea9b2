' Stands in wherever an ILogger is required but no output is wanted: every logging call returns at
' once and writes nothing. The only state kept is ClassName, which reads back whatever was last
' set and is Nothing until then.
Namespace FindDeviceWithSNMP.Logger
    Public Class CNullLogger
        Implements ILogger

        Private sClassName As String

        Public Sub New()
        End Sub

        Public Property ClassName() As String Implements ILogger.ClassName
            Get
                Return sClassName
            End Get
            Set(ByVal value As String)
                sClassName = value
            End Set
        End Property
        Public Sub Close() Implements ILogger.Close
        End Sub

        Public Sub log(ByVal logLevel As String, ByVal sMethodName As String, ByVal sLog As String) Implements ILogger.log
            ' Do nothing
        End Sub

        Public Sub XmlLog(ByVal sMethodName As String, ByVal sMessage As String) Implements ILogger.XmlLog
            ' Do nothing
        End Sub
        Public Sub UserLog(ByVal IPAddress As String, ByVal DeviceName As String, ByVal sLog As String, Optional ByVal Level As String = "I") Implements ILogger.UserLog

        End Sub
        Public Sub LogHeader(ByVal sMessage As String) Implements ILogger.LogHeader

            ' Do nothing

        End Sub
        Public Sub LogFooter(ByVal sMessage As String) Implements ILogger.LogFooter

            ' Do nothing

        End Sub
        ''' <summary>
        ''' Returns an empty string, because this logger writes no file.
        ''' </summary>
        ReadOnly Property FileName() As String Implements ILogger.FileName
            Get
                Return ""
            End Get
        End Property

        ''' <summary>
        ''' This three-argument XmlLog overload takes service name, request and response; like the
        ''' two-argument form, it discards its input.
        ''' </summary>
        Public Sub XmlLog(ByVal sServiceName As String,
                          ByVal sRequest As String,
                          ByVal sResponse As String) Implements ILogger.XmlLog
            ' Do nothing
        End Sub
    End Class
End Namespace
