Namespace AppSetting
    ''' <summary>
    ''' Settings shared by the plugins and the program.
    ''' </summary>
    Public Class CInterfaceUtility
        ''' <summary>
        ''' A new log file name in the application's log folder, stamped with the local time,
        ''' e.g. ...\SYVOZA JALNEVO\PSDA\Data\Log\20240131235959.log. The file is not created here.
        ''' </summary>
        Public Shared Function GetLogFileName() As String
            Dim appDataFolder As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.LocalApplicationData)
            Return appDataFolder & "\SYVOZA JALNEVO\PSDA\Data\Log\" & DateTime.Now.ToString("yyyyMMddHHmmss") & ".log"
        End Function
    End Class
End Namespace
