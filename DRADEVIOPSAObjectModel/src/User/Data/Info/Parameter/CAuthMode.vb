' Authentication and account track mode settings, one object of each held by AuthSetting.
' CAuthMode holds two distinct CFunctionLimit objects: one for the public user, and one inside
' CServerSetting for the authentication server. Settings are text except the counter switches.
Namespace User.Data.Info.Parameter

    Public Class CAuthCommonMode
        Public Property LimitAction As String = ""
        Public Property NoAuthPrintOn As String = ""
        Public Property NoAuthPullScanOn As String = ""
    End Class

    ''' <summary>User authentication: type, public user, authentication server.</summary>
    Public Class CAuthMode
        Public Property AuthType As String = ""
        Public Property ListOn As String = ""
        Public Property BoxAdmin As String = ""
        Public Property MinimumPassword As String = ""
        Public Property AuthNumber As String = ""
        ''' <summary>
        ''' Here counting is one Boolean switch. CTrackMode.CounterManage instead holds a
        ''' CCounterManage with one switch per function.
        ''' </summary>
        Public Property CounterManage As Boolean
        ''' <summary>"All" or "On"</summary>
        Public Property AuthAction As String = ""
        Public Property PublicUserFunctionLimit As New CFunctionLimit
        Public Property ServerSetting As New CServerSetting
    End Class

    Public Class CServerSetting
        Public Property ServerType As String = ""
        Public Property ActiveDirectoryDomain As String = ""
        Public Property NtlmDomain As String = ""
        Public Property NdsTree As String = ""
        Public Property NdsContext As String = ""
        ''' <summary>
        ''' This is a separate instance from CAuthMode.PublicUserFunctionLimit, so changing one
        ''' leaves the other as it was.
        ''' </summary>
        Public Property FunctionLimit As New CFunctionLimit
    End Class

    ''' <summary>Account track: type and which functions are counted.</summary>
    Public Class CTrackMode
        Public Property TrackType As String = ""
        Public Property MinimumPassword As String = ""
        Public Property CounterManage As New CCounterManage
    End Class

    Public Class CCounterManage
        Public Property CopyCount As Boolean
        Public Property PrintCount As Boolean
        Public Property ScanCount As Boolean
        Public Property FaxSendCount As Boolean
    End Class

End Namespace
