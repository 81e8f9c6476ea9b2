' Appends timestamped UTF-8 lines to one file in a log folder. Each log method formats its line
' and hands it to Write. Write creates the folder if needed, then opens, appends to and closes the
' file under a per-instance lock, so calls from several threads on one instance don't interleave.
' Close does nothing, so logging can go on after it.
Imports System.IO
Imports System.Text

Namespace SdkLibV515s.Logger

    ''' <summary>
    ''' ログフォルダのファイルへ追記するロガー。Close 後の出力は同じファイルを開き直して追記する。
    ''' </summary>
    Public Class CFileLogger
        Implements ILogger

        Private ReadOnly m_FilePath As String
        Private ReadOnly m_FileName As String
        Private ReadOnly m_Lock As New Object

        Public Sub New(ByVal _LogFolder As String, ByVal _LogFileName As String)
            m_FileName = _LogFileName
            ' Path.Combine joins folder "logs" and name "run.log" into "logs\run.log" on Windows;
            ' a rooted file name replaces the folder.
            m_FilePath = Path.Combine(_LogFolder, _LogFileName)
        End Sub

        Public ReadOnly Property FileName() As String Implements ILogger.FileName
            Get
                Return m_FileName
            End Get
        End Property

        Public Sub XmlLog(ByVal tag As String, ByVal xml As String) Implements ILogger.XmlLog
            Write(String.Format("[{0}] {1}", tag, xml))
        End Sub

        ''' <summary>
        ''' Example: tag "INFO", file "a.xml" and message "done" give "[INFO] a.xml done".
        ''' </summary>
        Public Sub log(ByVal fileName As String, ByVal tag As String, ByVal message As String) Implements ILogger.log
            Write(String.Format("[{0}] {1} {2}", tag, fileName, message))
        End Sub

        Public Sub UserLog(ByVal hostAddress As String, ByVal modelName As String, ByVal message As String, ByVal lev As String) Implements ILogger.UserLog
            ' Fields are tab-separated in the order level, host, model, message.
            Write(String.Format("{0}" & vbTab & "{1}" & vbTab & "{2}" & vbTab & "{3}", lev, hostAddress, modelName, message))
        End Sub

        Public Sub LogHeader(ByVal title As String) Implements ILogger.LogHeader
            Write("==== " & title)
        End Sub

        Public Sub LogFooter(ByVal message As String) Implements ILogger.LogFooter
            Write("==== " & message)
        End Sub

        Public Sub Close() Implements ILogger.Close
        End Sub

        Private Sub Write(ByVal line As String)
            SyncLock m_Lock
                ' IO and access-rights failures are swallowed, so that line is lost; other
                ' exceptions still propagate to the caller.
                Try
                    ' Runs on every call, so deleting the folder between writes does not stop
                    ' logging.
                    Directory.CreateDirectory(Path.GetDirectoryName(Path.GetFullPath(m_FilePath)))
                    File.AppendAllText(m_FilePath, DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss.fff") & vbTab & line & Environment.NewLine, Encoding.UTF8)
                Catch ex As IOException
                Catch ex As UnauthorizedAccessException
                End Try
            End SyncLock
        End Sub

    End Class

End Namespace
