' Declares the callback signatures shared by the device-search code: progress notifications,
' results carried as a DataTable, DataRow or Hashtable, message callbacks, timeout and cancel
' signals, and a string predicate. IProgress takes ProgressStart and NotifyCancelDelegate as its
' start and cancel hooks.
Option Strict On
Namespace FindDeviceWithSNMP.Common

    Public Delegate Sub ProgressStart()
    Public Delegate Sub FindDeviceDelegate(ByVal number As Integer, ByVal ipAddress As String)
    Public Delegate Sub DeviceLogin(ByVal number As Integer, ByVal ipAddress As String, ByVal result1 As DataTable)


    Public Delegate Sub CommonDelegate(ByVal _Source As [Object], ByVal sMessage As String)
    Public Delegate Sub TimeOutDelegate()
    Public Delegate Sub NotifyCancelDelegate()
    Public Delegate Sub EndStep(ByVal sResultData As DataTable)
    Public Delegate Sub EndStepRow(ByVal sResultData As DataRow)
    ''' <summary>
    ''' Same parameters as IProgress.InitProgress, so that method can be bound to this delegate with
    ''' AddressOf.
    ''' </summary>
    Public Delegate Sub InitProgressEvent(ByVal nDeviceCount As Integer, ByVal nSequenceCount As Integer)
    Public Delegate Sub NextDeviceEvent()
    ''' <summary>
    ''' Takes a message, unlike IProgress.NextSequence, so that method cannot be bound to this
    ''' delegate.
    ''' </summary>
    Public Delegate Sub NextSequenceEvent(ByVal sMessage As String)
    Public Delegate Sub NextStepEvent(ByVal sMessage As String)
    Public Delegate Sub EndStepEvent(ByVal hshTable As Hashtable)
    Public Delegate Sub SetSequenceLoopCountEvent(ByVal nCount As Integer)
    Public Delegate Sub SetProgressByPercentEvent(ByVal nPercent As Integer)
    Public Delegate Sub WizardCallBack(ByVal sourceForm As Progress.FCommonWizard)
    Public Delegate Sub MaxStepChanged(ByVal nStepCount As Integer)
    Public Delegate Function SearchWord(ByVal sSearchWord As String) As Boolean

End Namespace
