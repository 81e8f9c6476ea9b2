''' <summary>
''' Sends ConfigFile (the encrypted settings file) to the locked device with AppReqSetConfigFile.
''' </summary>
Public Class CWriteConfigFileSetting
    Inherits CAbstractMfpAccessBG

    Public Sub New(ByVal worker As BackgroundWorker, ByVal logFolder As String)
        MyBase.New(worker, logFolder)
    End Sub

    Public Overrides Function Execute() As Boolean
        Return RunSession("WriteConfigFileSetting", True, AddressOf WriteConfigFile)
    End Function

    ''' <summary>
    ''' A missing ConfigFile fails the step with a log line, and no request is sent.
    ''' </summary>
    Private Function WriteConfigFile() As Boolean
        If ConfigFile Is Nothing Then
            WriteLog("SetConfigFile", False, "no file")
            Return False
        End If
        ' Send takes the file by path, so the bytes go to a fresh temporary file first; the
        ' Finally block deletes it whether the send succeeded, failed or threw.
        Dim filePath As String = Path.GetTempFileName()
        Try
            File.WriteAllBytes(filePath, ConfigFile)
            ' Success means only that Send returned a reply.
            Return Send("AppReqSetConfigFile", String.Format( _
                "<AppReqSetConfigFile><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><FileName>ConfigFile</FileName></AppReqSetConfigFile>", _
                m_AuthKey, m_LockKey), filePath) IsNot Nothing
        Finally
            File.Delete(filePath)
        End Try
    End Function

End Class
