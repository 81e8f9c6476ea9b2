' Base class for search sequences that holds caller-supplied progress and step callbacks, a cancel
' flag, and a helper that runs an SNMP device search. Callers assign the delegates through
' write-only properties, and the protected fields keep them for subclasses to raise. The
' constructor installs empty handlers for the next-sequence and loop-count callbacks, so those two
' can be invoked even when no caller sets them. FindSNMPDevice wraps CMFPFinder and leaves the
' found devices in the collection passed in.
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.FindDeviceWithSNMP.Common
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.FindDeviceWithSNMP.Parameter.SearchIPRange.Data
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.FindDeviceWithSNMP.FoundDevice
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.FindDeviceWithSNMP.Parameter.ObjectIdMask.Data
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.FindDeviceWithSNMP.SNMP
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.FindDeviceWithSNMP.SNMP.Community
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.FindDeviceWithSNMP.SearchSequence


Namespace FindDeviceWithSNMP.Search

Public Class CSuperSequence

    Private Const ExternalIfMode_FIERY As String = "Mode1"

    ''' <summary>
    ''' Only NextSequence and SetSequenceLoopCount get defaults in New; the other five delegates
    ''' stay Nothing until a caller sets them.
    ''' </summary>
    Protected myNextStepEvent As NextStepEvent
    Protected myEndStepEvent As EndStepEvent
    Protected myInitProgressEvent As InitProgressEvent
    Protected mySetSequenceLoopCountEvent As SetSequenceLoopCountEvent
    Protected myNextDeviceEvent As NextDeviceEvent
    Protected myNextSequenceEvent As NextSequenceEvent
    Protected mySetProgressByPercentEvent As SetProgressByPercentEvent

    Protected myParent As Form
    ''' <summary>
    ''' Cleared in New and set only by SetCancel; nothing in this class resets it, so once cancelled
    ''' an instance stays cancelled.
    ''' </summary>
    Protected bolCancelFlag As Boolean

    Public WriteOnly Property NextStepEvent() As NextStepEvent
        Set(ByVal Value As NextStepEvent)
            myNextStepEvent = Value
        End Set
    End Property

    Public WriteOnly Property EndStepEvent() As EndStepEvent
        Set(ByVal Value As EndStepEvent)
            myEndStepEvent = Value
        End Set
    End Property

    Public WriteOnly Property SetProgressByPercent() As SetProgressByPercentEvent
        Set(ByVal Value As SetProgressByPercentEvent)
            mySetProgressByPercentEvent = Value
        End Set
    End Property

    Public WriteOnly Property InitProgress() As InitProgressEvent
        Set(ByVal Value As InitProgressEvent)
            myInitProgressEvent = Value
        End Set
    End Property

    Public WriteOnly Property SetSequenceLoopCount() As SetSequenceLoopCountEvent
        Set(ByVal Value As SetSequenceLoopCountEvent)
            mySetSequenceLoopCountEvent = Value
        End Set
    End Property

    Public WriteOnly Property NextDevice() As NextDeviceEvent
        Set(ByVal Value As NextDeviceEvent)
            myNextDeviceEvent = Value
        End Set
    End Property

    ''' <summary>
    ''' Write-only, so the delegate can be replaced but not read back from outside; assigning
    ''' Nothing removes the default handler installed in New.
    ''' </summary>
    Public WriteOnly Property NextSequence() As NextSequenceEvent
        Set(ByVal Value As NextSequenceEvent)
            myNextSequenceEvent = Value
        End Set
    End Property

    Public Sub New()
        bolCancelFlag = False

        '*****************************************************************************'********************************************************************
        'This is required by the IfThens, especially by Finish/Next buttons
        '*****************************************************************************'********************************************************************
        myNextSequenceEvent = New NextSequenceEvent(AddressOf dummyNextSequenceEvent)
        mySetSequenceLoopCountEvent = New SetSequenceLoopCountEvent(AddressOf dummySetSequenceLoopCount)
    End Sub

#Region "Workaround dummy event"

    ''' <summary>
    ''' No-op target for the default NextSequence delegate; the message is discarded.
    ''' </summary>
    Private Sub dummyNextSequenceEvent(ByVal sMessage As String)
    End Sub

    ''' <summary>
    ''' No-op target for the default loop-count delegate; the count is ignored.
    ''' </summary>
    Private Sub dummySetSequenceLoopCount(ByVal nCount As Integer)
    End Sub

#End Region


    ''' <summary>
    ''' Only raises the flag; running work stops only where a sequence checks bolCancelFlag.
    ''' </summary>
    Public Sub SetCancel()
        bolCancelFlag = True
    End Sub

    ''' <summary>
    ''' Runs a blocking SNMP discovery using the given masks, IP info, unity mode and Japan flag.
    ''' </summary>
    Protected Sub FindSNMPDevice(ByVal objDeviceList As FoundDevice.SendDeviceCollection, _
                             ByVal objObjectIdMaskCollection As CObjectIdMaskCollection, _
                             ByVal objSearchIPInfo As CSearchIPInfo, _
                             ByVal enmUntyMode As EUnitySelect, _
                             ByVal blnJapan As Boolean)
        ' The finder appends directly to objDeviceList, so the caller's collection receives the
        ' found devices even when an error code is set.
        Dim objSNMPFinder As New SNMP.CMFPFinder(objDeviceList, objObjectIdMaskCollection, objSearchIPInfo, enmUntyMode, blnJapan)
        objSNMPFinder.execute()
        ' In Visual Basic a string compared with = Nothing is also true when it is empty, so this
        ' test passes for both Nothing and "".
        If objSNMPFinder.ErrorString = Nothing Then
            objDeviceList = objSNMPFinder.DeviceList
        End If
    End Sub

    Public Sub Dispose()
        Try


        Catch ex As Exception

        End Try
    End Sub

End Class
End Namespace
