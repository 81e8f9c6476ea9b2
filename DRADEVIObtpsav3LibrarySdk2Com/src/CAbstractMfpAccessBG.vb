Imports DRADEVIO.bt.psa.v3.Library.Sdk2Com.BulkCertificate

''' <summary>
''' An access run on a BackgroundWorker's thread: it reports its progress (the TargetDevice as
''' UserState) and its end (a CCertificateSettingResult as Result) through its own events, which
''' the caller's handlers take over. Its session is RunAccess.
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
        AddHandler OnProgressEvent, Sub(host As String, value As Double) ReportProgress(CInt(value))
    End Sub

    Protected Sub ReportProgress(ByVal percent As Integer)
        RaiseEvent OnProgressChanged(m_Worker, New ProgressChangedEventArgs(percent, TargetDevice))
    End Sub

    ''' <summary>Reports the end with the device and its outcome.</summary>
    Protected Sub Complete(ByVal success As Boolean)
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

    ''' <summary>RunAccess (withLock False leaves the device unlocked: a read), then the end reported.</summary>
    Protected Function RunSession(ByVal title As String, ByVal withLock As Boolean, ByVal steps As Func(Of Boolean)) As Boolean
        Dim success As Boolean = RunAccess(title, withLock, steps)
        Complete(success)
        Return success
    End Function

End Class
