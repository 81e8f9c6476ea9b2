' Runs the device-search step over a list of devices, reports progress through events inherited
' from the sequence base class, and hands the filtered list back in a hashtable. Execute can run
' the SNMP search into the shared list. It then reports a 10 percent mark, announces the device
' count with five sequences per device, walks each device, drops non-target entries and raises the
' end-step event. ExecuteSample takes the same path, but it fills the list from three built
' entries after a fixed two-second pause. ConnectDevice raises five sequence notifications per
' device, which matches the announced per-device sequence count.
Imports System.Threading

Imports bfEvent = DRADEVIO.bt.psa.v2.Library.DeviceImportLib.FindDeviceWithSNMP.Common.Event
Imports bfNetworkRelated = DRADEVIO.bt.psa.v2.Library.DeviceImportLib.FindDeviceWithSNMP
Imports bfConstants = DRADEVIO.bt.psa.v2.Library.DeviceImportLib.FindDeviceWithSNMP.Common
Imports bfPLResult = DRADEVIO.bt.psa.v2.Library.DeviceImportLib.FindDeviceWithSNMP.Common.PLResult
Imports bfSearchConstants = DRADEVIO.bt.psa.v2.Library.DeviceImportLib.FindDeviceWithSNMP.Search.Constants
Imports bfPLLogProcess = DRADEVIO.bt.psa.v2.Library.DeviceImportLib.FindDeviceWithSNMP.PLLogProcess
Imports bfSuperSequence = DRADEVIO.bt.psa.v2.Library.DeviceImportLib.FindDeviceWithSNMP.Search.CSuperSequence

Imports bfDevicePassword = DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Library.DevicePassword
Imports bfConvertFunc = DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Library.Function.ConvertFunc


Namespace FindDeviceWithSNMP.Search
    ''' <summary>
    ''' Keeps the search inputs in fields so that Execute or ExecuteSample can later run with no
    ''' arguments.
    ''' </summary>
    Public Class CFindDevice
        Inherits bfSuperSequence
        ''' <summary>
        ''' Key under which the filtered device collection is placed in the hashtable passed to the
        ''' end-step event; readers of that table must use the same string.
        ''' </summary>
        Public Const KEY_DEVICELIST As String = "HASHKEY_DEVICE_LIST"
        ''' <summary>
        ''' Sequences per device announced to the progress init event; it must equal the number of
        ''' sequence notifications ConnectDevice raises, five, or the per-device share of progress
        ''' will not be filled exactly.
        ''' </summary>
        Private Const MY_SEQUENCE_COUNT As Integer = 5
#Region "Event"

        Private Event ChangeStep As bfConstants.MaxStepChanged
#End Region


        ''' <summary>
        ''' Shared list: the search fills it, the device loop updates its entries, and the removal
        ''' pass shrinks it in place before it is handed on.
        ''' </summary>
        Private myDeviceList As bfNetworkRelated.FoundDevice.SendDeviceCollection
        ''' <summary>
        ''' When True, both execute methods skip the search and work only on entries already in the
        ''' list.
        ''' </summary>
        Private myWithoutSNMP As Boolean

        Private myObjectIdMaskCollection As bfNetworkRelated.Parameter.ObjectIdMask.Data.CObjectIdMaskCollection
        Private mySearchIPInfo As bfNetworkRelated.Parameter.SearchIPRange.Data.CSearchIPInfo
        Private myUntyMode As bfNetworkRelated.SNMP.Community.EUnitySelect
        Private myJapan As Boolean
        ''' <summary>
        ''' Only stores its arguments; no search or network work happens until an execute method is
        ''' called. withoutSNMP defaults to False, so the search runs unless the caller asks
        ''' otherwise.
        ''' </summary>
        Public Sub New(ByVal objDeviceList As bfNetworkRelated.FoundDevice.SendDeviceCollection, _
                       ByVal objParentForm As Form, _
                       ByVal objObjectIdMaskCollection As bfNetworkRelated.Parameter.ObjectIdMask.Data.CObjectIdMaskCollection, _
                       ByVal objSearchIPInfo As bfNetworkRelated.Parameter.SearchIPRange.Data.CSearchIPInfo, _
                       ByVal enmUntyMode As bfNetworkRelated.SNMP.Community.EUnitySelect, _
                       ByVal blnJapan As Boolean, _
                       Optional ByVal withoutSNMP As Boolean = False)

            myDeviceList = objDeviceList
            myWithoutSNMP = withoutSNMP

            ' myParent is not declared in this class, so it comes from the base sequence class.
            myParent = objParentForm

            myObjectIdMaskCollection = objObjectIdMaskCollection
            mySearchIPInfo = objSearchIPInfo
            myUntyMode = enmUntyMode
            myJapan = blnJapan

        End Sub


        ''' <summary>
        ''' Raises events in a fixed order: step text, optional search, 10 percent, init with
        ''' counts, next-device for each entry, then end step. With an empty list the init event
        ''' still receives a device count of zero, both loops do nothing, and the end step gets an
        ''' empty collection.
        ''' </summary>
        Public Sub Execute()
            Try
                '
                If (Not myWithoutSNMP) Then
                    '
                    myNextStepEvent.Invoke(Library.Localize.Resource.GetResource("SearchMFP", "", ""))
                    '
                    FindSNMPDevice(myDeviceList, _
                                   myObjectIdMaskCollection, _
                                   mySearchIPInfo, _
                                   myUntyMode, _
                                   myJapan)
                End If
                '
                mySetProgressByPercentEvent.Invoke(10)
                '
                myInitProgressEvent.Invoke(myDeviceList.Count, MY_SEQUENCE_COUNT)
                '
                For tPos As Integer = 0 To (myDeviceList.Count - 1)
                    ' Notify next device
                    myNextDeviceEvent.Invoke()

                    '
                    Dim _device As bfNetworkRelated.FoundDevice.Info.SendDeviceInfo = myDeviceList(tPos)
                    ' Each listed type marks the entry as a target with result OK; only the
                    ' not-unity types and the Tigris type go through ConnectDevice first. An entry
                    ' whose type matches no case keeps its earlier IsTargetDeivce value, so it may
                    ' be removed below.
                    Select Case _device.UnityType
                        Case bfNetworkRelated.FoundDevice.Info.SendDeviceInfo.EUnity.TypeUnity
                            _device.IsTargetDeivce = True
                            _device.Result = "OK"
                        Case bfNetworkRelated.FoundDevice.Info.SendDeviceInfo.EUnity.TypeNotUnity _
                            , bfNetworkRelated.FoundDevice.Info.SendDeviceInfo.EUnity.TypeNotUnity_ARMADA

                            ConnectDevice(_device.IPAddress)

                            _device.IsTargetDeivce = True
                            _device.Result = "OK"

                        Case bfNetworkRelated.FoundDevice.Info.SendDeviceInfo.EUnity.TypeUnity_Tigris

                            ConnectDevice(_device.IPAddress)

                            _device.IsTargetDeivce = True
                            _device.Result = "OK"

                    End Select
                    ' Reset for every entry, whatever its type, so no login state from the search
                    ' survives this step.
                    _device.LoginResult = False
                Next

                '
                For tPos As Integer = (myDeviceList.Count - 1) To 0 Step -1
                    ' The loop runs backwards because RemoveAt shifts later items down. In a
                    ' forward walk over three entries, removing index 1 would move the old index 2
                    ' into slot 1, and that entry would be skipped.
                    If (myDeviceList(tPos).IsTargetDeivce = False) Then
                        myDeviceList.RemoveAt(tPos)
                    End If
                Next

                '
                Dim value As New Hashtable
                ' This is the only key set in the result table. If the thread is aborted before
                ' this point, the catch below swallows the abort and no end-step event is raised.
                value(KEY_DEVICELIST) = myDeviceList
                myEndStepEvent.Invoke(value)

            Catch ex As ThreadAbortException
                ' Will be redone next time. Therefore, The procedure will stop cold in its tracks here.

            Finally

            End Try
        End Sub

        ''' <summary>
        ''' Raises exactly five sequence notifications with empty text, one per commented stage,
        ''' matching MY_SEQUENCE_COUNT. For example, three devices on this path give fifteen
        ''' notifications after the init event. It returns True in every case, and the callers here
        ''' discard the result.
        ''' </summary>
        Private Function ConnectDevice(ByVal sIPAddress As String) As Boolean
            'Check device info
            myNextSequenceEvent.Invoke("")
            'Check compatibility (sample specification)
            myNextSequenceEvent.Invoke("")
            'Get model type
            myNextSequenceEvent.Invoke("")
            'Get access authority (sample specification)

            myNextSequenceEvent.Invoke("")
            'Check form
            myNextSequenceEvent.Invoke("")
            Return True
        End Function


        ''' <summary>
        ''' Same flow as Execute, but the search is replaced by appending three built entries, and a
        ''' fixed two-second sleep runs even when the search is skipped.
        ''' </summary>
        Public Sub ExecuteSample()
            Try
                '
                If (Not myWithoutSNMP) Then

                    ' The step text here is a literal, whereas Execute looks its text up through
                    ' the localized resource call.
                    myNextStepEvent.Invoke("MFPを検索中")

                    FindSNMPDeviceSample(myDeviceList)
                End If
                Threading.Thread.Sleep(2000)

                '
                mySetProgressByPercentEvent.Invoke(10)

                ' The device count includes the three appended entries plus any entries the list
                ' already held.
                myInitProgressEvent.Invoke(myDeviceList.Count, MY_SEQUENCE_COUNT)

                '
                For tPos As Integer = 0 To (myDeviceList.Count - 1)
                    ' Notify next device
                    myNextDeviceEvent.Invoke()

                    '
                    Dim _device As bfNetworkRelated.FoundDevice.Info.SendDeviceInfo = myDeviceList(tPos)
                    ' All three built entries have not-unity types, so each one goes through
                    ' ConnectDevice and gets five sequence steps.
                    Select Case _device.UnityType
                        Case bfNetworkRelated.FoundDevice.Info.SendDeviceInfo.EUnity.TypeUnity
                            _device.IsTargetDeivce = True
                            _device.Result = "OK"

                        Case bfNetworkRelated.FoundDevice.Info.SendDeviceInfo.EUnity.TypeNotUnity _
                            , bfNetworkRelated.FoundDevice.Info.SendDeviceInfo.EUnity.TypeNotUnity_ARMADA


                            ConnectDevice(_device.IPAddress)

                            _device.IsTargetDeivce = True
                            _device.Result = "OK"
                        Case bfNetworkRelated.FoundDevice.Info.SendDeviceInfo.EUnity.TypeUnity_Tigris

                            ConnectDevice(_device.IPAddress)

                            _device.IsTargetDeivce = True
                            _device.Result = "OK"

                    End Select
                    ' As in Execute, the login flag is cleared for every entry after its case has
                    ' run.
                    _device.LoginResult = False

                Next

                '
                For tPos As Integer = (myDeviceList.Count - 1) To 0 Step -1
                    ' Every built entry is already marked as a target and is set again above, so
                    ' only entries that were in the list beforehand can be removed here.
                    If (myDeviceList(tPos).IsTargetDeivce = False) Then
                        myDeviceList.RemoveAt(tPos)
                    End If
                Next

                '
                Dim value As New Hashtable
                value(KEY_DEVICELIST) = myDeviceList
                myEndStepEvent.Invoke(value)

            Catch ex As ThreadAbortException
                ' Will be redone next time. Therefore, The procedure will stop cold in its tracks here.

            Finally

            End Try
        End Sub

        ''' <summary>
        ''' Appends to whatever the list already holds, so calling it twice adds the three entries
        ''' again.
        ''' </summary>
        Protected Sub FindSNMPDeviceSample(ByVal objDeviceList As bfNetworkRelated.FoundDevice.SendDeviceCollection)

            objDeviceList.Add(CreateDeviceInfo_DI3510())
            objDeviceList.Add(CreateDeviceInfo_ARMADA_7145())
            objDeviceList.Add(CreateDeviceInfo_ARMADA_7235())

        End Sub


        ''' <summary>
        ''' Builds one fixed entry with empty credentials and URIs, no certificate and SSL off. Its
        ''' result is already OK and its target flag already True, and the later loop sets both
        ''' again.
        ''' </summary>
        Protected Function CreateDeviceInfo_ARMADA_7235() As bfNetworkRelated.FoundDevice.Info.SendDeviceInfo

            Dim objFound As New bfNetworkRelated.FoundDevice.Info.SendDeviceInfo

            'Creating infomation from finding device for executing search model.
            With objFound

                .ProductID = ""
                .ProductDeviceName = "ARMADA"
                .ResourceDeviceName = "7235"
                .MarketArea = ""

                .UnityType = bfNetworkRelated.FoundDevice.Info.SendDeviceInfo.EUnity.TypeNotUnity_ARMADA
                .IPAddress = "203.0.113.63"
                .KMNetHttpdOpenAPiUri = ""

                .KMNetHttpdOpenAPiSslUri = ""

                .IsSSL = False

                .Certificate = Nothing

                .DoneConfirmCertificate = False

                .PortNo = "50001"
                .ObjectID = "1.3.6.1.4.1.2364"

                .OpenAPIUserID = ""
                .OpenAPIPassword = ""

                .DevicePassword = ""

                .LoginResult = False
                .LastErrorMessage = ""


                .Result = "OK"
                .MacAddress = "00.50.AA.23.4C.3D"
                .IsTargetDeivce = True
            End With
            Return objFound

        End Function

        Protected Function CreateDeviceInfo_ARMADA_7145() As bfNetworkRelated.FoundDevice.Info.SendDeviceInfo

            Dim objFound As New bfNetworkRelated.FoundDevice.Info.SendDeviceInfo

            'Creating infomation from finding device for executing search model.
            With objFound

                .ProductID = ""
                .ProductDeviceName = "ARMADA"
                .ResourceDeviceName = "7145"
                .MarketArea = ""

                .UnityType = bfNetworkRelated.FoundDevice.Info.SendDeviceInfo.EUnity.TypeNotUnity_ARMADA
                .IPAddress = "203.0.113.62"
                .KMNetHttpdOpenAPiUri = ""

                .KMNetHttpdOpenAPiSslUri = ""

                .IsSSL = False

                .Certificate = Nothing

                .DoneConfirmCertificate = False

                .PortNo = "50001"
                .ObjectID = "1.3.6.1.4.1.2364"

                .OpenAPIUserID = ""
                .OpenAPIPassword = ""

                .DevicePassword = ""

                .LoginResult = False
                .LastErrorMessage = ""


                .Result = "OK"
                .MacAddress = "00.50.AA.22.9F.23"
                .IsTargetDeivce = True
            End With
            Return objFound

        End Function

        ''' <summary>
        ''' Same shape as the other two builders but with the plain not-unity type; the loop's
        ''' shared not-unity case handles it on the same path as the other two.
        ''' </summary>
        Protected Function CreateDeviceInfo_DI3510() As bfNetworkRelated.FoundDevice.Info.SendDeviceInfo

            Dim objFound As New bfNetworkRelated.FoundDevice.Info.SendDeviceInfo

            'Creating infomation from finding device for executing search model.
            With objFound

                .ProductID = ""
                .ProductDeviceName = "DI3510"
                .ResourceDeviceName = "DeviceName_Di2510f"
                .MarketArea = ""

                .UnityType = bfNetworkRelated.FoundDevice.Info.SendDeviceInfo.EUnity.TypeNotUnity
                .IPAddress = "203.0.113.57"
                .KMNetHttpdOpenAPiUri = ""

                .KMNetHttpdOpenAPiSslUri = ""

                .IsSSL = False

                .Certificate = Nothing

                .DoneConfirmCertificate = False

                .PortNo = "50001"
                .ObjectID = "1.3.6.1.4.1.2590.1.1.1.2.1.190"

                .OpenAPIUserID = ""
                .OpenAPIPassword = ""

                .DevicePassword = ""

                .LoginResult = False
                .LastErrorMessage = ""


                .Result = "OK"
                .MacAddress = "00.30.13.D9.96.E6"
                .IsTargetDeivce = True
            End With
            Return objFound

        End Function
    End Class
End Namespace
