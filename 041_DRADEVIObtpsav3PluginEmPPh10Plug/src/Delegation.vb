''' <summary>
''' The progress and cancel events that CSuperSequence raises to its dialog.
''' </summary>
Public Delegate Sub NextStepEvent(ByVal sMessage As String)
Public Delegate Sub SetCancelButtonEvent(ByVal bolEnabled As Boolean)
Public Delegate Sub EndStepEvent(ByVal hshTable As Hashtable)
Public Delegate Sub InitProgressEvent(ByVal nDeviceCount As Integer, ByVal nSequenceCount As Integer)
Public Delegate Sub SetSequenceLoopCountEvent(ByVal nCount As Integer)
Public Delegate Sub NextDeviceEvent()
Public Delegate Sub NextSequenceEvent(ByVal sMessage As String)
Public Delegate Sub SetProgressByPercentEvent(ByVal nPercent As Integer)
