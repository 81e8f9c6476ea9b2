Imports System.IO

Namespace Global.DRADEVIO.bt.psa.v3.Plugin.EmPPh10Plugin.Logger

    ''' <summary>
    ''' ロガーインターフェース
    ''' </summary>
    Public Interface ILogger
        Sub Close()
    End Interface

    ''' <summary>
    ''' A log file in the program's log folder (%LOCALAPPDATA%\DRADEVIO\PSDA\Data\Log), kept open
    ''' for appending until Close (shared, so two sequences started in the same millisecond both open it).
    ''' </summary>
    Public Class CFileLogger
        Implements ILogger

        Private myWriter As StreamWriter

        Public Sub New(ByVal strFileName As String)
            Dim strFolder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "DRADEVIO", "PSDA", "Data", "Log")
            Directory.CreateDirectory(strFolder)
            myWriter = New StreamWriter(New FileStream(Path.Combine(strFolder, strFileName), FileMode.Append, FileAccess.Write, FileShare.ReadWrite))
        End Sub

        Public Sub Close() Implements ILogger.Close
            myWriter.Close()
        End Sub

    End Class

End Namespace
