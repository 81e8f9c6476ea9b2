Namespace BulkCertificate

    ''' <summary>
    ''' The end of one device's access, handed to OnRunWorkerCompleted as its Result: the device
    ''' with what was read or written, whether it all went through, and its log file's name.
    ''' </summary>
    Public Class CCertificateSettingResult
        Public Property Device As CDevice
        Public Property IsSuccess As Boolean
        Public Property LogFile As String = ""
        Public Property HostAddress As String = ""
        Public Property RegisterName As String = ""
        Public Property GroupName As String = ""
        Public Property ModelName As String = ""
        Public Property SysName As String = ""
    End Class

End Namespace
