Namespace Common.Logging

    ''' <summary>
    ''' The OpenAPI message log: AppRequest writes every request and reply to OpenApi.log in
    ''' BaseFolder when one is set.
    ''' </summary>
    Public Class LoggingToFile

        Private ReadOnly m_Lock As New Object

        Public Property BaseFolder As String

        Friend Sub Write(ByVal tag As String, ByVal text As String)
            If String.IsNullOrEmpty(BaseFolder) Then
                Return
            End If
            SyncLock m_Lock
                Directory.CreateDirectory(BaseFolder)
                File.AppendAllText(Path.Combine(BaseFolder, "OpenApi.log"), _
                                   String.Format("{0:yyyy/MM/dd HH:mm:ss.fff} {1}{2}{3}{2}", Date.Now, tag, Environment.NewLine, text), _
                                   Encoding.UTF8)
            End SyncLock
        End Sub

    End Class

End Namespace
