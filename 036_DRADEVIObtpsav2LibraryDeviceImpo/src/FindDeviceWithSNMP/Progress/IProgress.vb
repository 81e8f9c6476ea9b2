' Contract for a progress display: it receives start and cancel hooks, is sized through
' InitProgress or SetMaxStep, and is advanced by device, sequence, step or percentage.
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.FindDeviceWithSNMP.Common

Namespace FindDeviceWithSNMP.Progress

Public Interface IProgress

    Sub SetMessage(ByVal sMessage As String)

    Sub SetMaxStep(ByVal sMax As Integer)

    Sub SetStartDelegate(ByVal start As ProgressStart)

    Sub SetCancelCallback(ByVal _CancelCallback As NotifyCancelDelegate)

    Sub InitProgress(ByVal nDeviceCount As Integer, ByVal nSequenceCount As Integer)

    Sub SetSequenceLoopCount(ByVal nCount As Integer)

    Sub NextDevice()


    Sub NextSequence()

    Sub SetProgressByPercent(ByVal nPercent As Integer)

    Sub NextStep()

    ''' <summary>
    ''' Takes no arguments, unlike the Common EndStep delegate, which carries a DataTable.
    ''' </summary>
    Sub EndStep()


End Interface

End Namespace
