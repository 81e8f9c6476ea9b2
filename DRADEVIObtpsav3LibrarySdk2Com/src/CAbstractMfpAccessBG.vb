Imports DRADEVIO.bt.psa.v3.Library.Sdk2Com.BulkCertificate

''' <summary>
''' An access run on a BackgroundWorker's thread: it reports its progress (the TargetDevice as
''' UserState) and its end (a CCertificateSettingResult as Result) through its own events, which
''' the caller's handlers take over.
''' </summary>
Public MustInherit Class CAbstractMfpAccessBG
    Inherits CAbstractMfpAccess

    Public Event OnProgressChanged(ByVal sender As Object, ByVal e As ProgressChangedEventArgs)
    Public Event OnRunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs)

    ''' <summary>The file a write sends to the device (the config-file setting).</summary>
    Public ConfigFile As Byte()

    Protected m_Worker As BackgroundWorker

    Protected Sub New(ByVal worker As BackgroundWorker, ByVal logFolder As String)
        MyBase.New(logFolder)
        m_Worker = worker
    End Sub

    Protected Sub ReportProgress(ByVal percent As Integer)
        RaiseEvent OnProgressChanged(m_Worker, New ProgressChangedEventArgs(percent, TargetDevice))
    End Sub

    ''' <summary>Saves the log and reports the end with the device and its outcome.</summary>
    Protected Sub Complete(ByVal success As Boolean)
        Result = success
        WriteLog("Result", success)
        SaveLog()
        Dim outcome As New CCertificateSettingResult
        With outcome
            .Device = TargetDevice
            .IsSuccess = success
            .LogFile = LogFileName
            .HostAddress = HostAddress
            .RegisterName = RegisteredMfpName
            If TargetDevice IsNot Nothing Then
                .ModelName = TargetDevice.ModelName
                .SysName = TargetDevice.SysName
            End If
        End With
        RaiseEvent OnRunWorkerCompleted(m_Worker, New RunWorkerCompletedEventArgs(outcome, Nothing, False))
    End Sub

    ''' <summary>
    ''' Runs the steps between login/lock and unlock/logout; the unlock and logout run whatever
    ''' the steps gave. withLock False leaves the device unlocked (a read).
    ''' </summary>
    Protected Function RunSession(ByVal title As String, ByVal withLock As Boolean, ByVal steps As Func(Of Boolean)) As Boolean
        StartLog(title)
        ReportProgress(0)
        Dim success As Boolean = False
        If InitAppReq() AndAlso Login() Then
            ReportProgress(10)
            If Not withLock OrElse EnterDeviceLock() Then
                ReportProgress(20)
                success = steps()
                If withLock Then success = ExitDeviceLock() AndAlso success
            End If
            success = Logout() AndAlso success
        End If
        ReportProgress(100)
        Complete(success)
        Return success
    End Function

End Class
