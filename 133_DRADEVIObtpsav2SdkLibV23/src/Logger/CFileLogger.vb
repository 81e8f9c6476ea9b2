' Shared by the v2/v3 SdkLibs: 098 (SdkLib) and 105 (SdkLibV31) compile this file too, each under its own root namespace.
Namespace Logger

    ''' <summary>
    ''' Appends the log lines to a file in the log folder, one "time level text" line each.
    ''' </summary>
    Public Class CFileLogger
        Implements ILogger

        Private ReadOnly m_FileName As String
        Private ReadOnly m_Lock As New Object
        Private m_ClassName As String

        Public Sub New(ByVal logFolder As String, ByVal fileName As String)
            m_FileName = System.IO.Path.Combine(logFolder, fileName)
            System.IO.Directory.CreateDirectory(logFolder)
        End Sub

        ''' <summary>The class the lines are written for (written at the head of log's lines).</summary>
        Public Property ClassName() As String Implements ILogger.ClassName
            Get
                Return m_ClassName
            End Get
            Set(ByVal value As String)
                m_ClassName = value
            End Set
        End Property

        Public ReadOnly Property FileName() As String Implements ILogger.FileName
            Get
                Return m_FileName
            End Get
        End Property

        Public Sub log(ByVal logLevel As String, ByVal sMethodName As String, ByVal sLog As String) Implements ILogger.log
            Write(logLevel, m_ClassName & "." & sMethodName & vbTab & sLog)
        End Sub

        Public Sub LogHeader(ByVal sMessage As String) Implements ILogger.LogHeader
            Write("I", "---- " & sMessage)
        End Sub

        Public Sub LogFooter(ByVal sMessage As String) Implements ILogger.LogFooter
            Write("I", "==== " & sMessage)
        End Sub

        Public Sub UserLog(ByVal IPAddress As String, ByVal DeviceName As String, ByVal sLog As String, Optional ByVal Level As String = "I") Implements ILogger.UserLog
            Write(Level, IPAddress & vbTab & DeviceName & vbTab & sLog)
        End Sub

        Public Sub XmlLog(ByVal sMethodName As String, ByVal sMessage As String) Implements ILogger.XmlLog
            Write("X", sMethodName & vbTab & sMessage)
        End Sub

        Public Sub XmlLog(ByVal sServiceName As String, ByVal sRequest As String, ByVal sResponse As String) Implements ILogger.XmlLog
            Write("X", sServiceName & vbTab & sRequest & vbTab & sResponse)
        End Sub

        ''' <summary>
        ''' Each line is written and the file closed at once, so nothing is left to close.
        ''' </summary>
        Public Sub Close() Implements ILogger.Close
        End Sub

        Private Sub Write(ByVal level As String, ByVal text As String)
            SyncLock m_Lock
                System.IO.File.AppendAllText(m_FileName, CLogUtility.GetTimeStamp() & " " & level & " " & text & Environment.NewLine)
            End SyncLock
        End Sub

    End Class

    Public Class CLogUtility

        ''' <summary>
        ''' The current time as yyyyMMddHHmmssfff, usable in a file name.
        ''' </summary>
        Public Shared Function GetTimeStamp() As String
            Return DateTime.Now.ToString("yyyyMMddHHmmssfff")
        End Function

    End Class

End Namespace
