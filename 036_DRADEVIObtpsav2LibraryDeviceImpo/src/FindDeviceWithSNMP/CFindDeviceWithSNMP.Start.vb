Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.FindDeviceWithSNMP.FoundDevice
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.FindDeviceWithSNMP.Search

Namespace FindDeviceWithSNMP

    Partial Public Class CFindDeviceWithSNMP

        ''' <summary>
        ''' The progress dialog's start delegate: runs the search (CFindDevice.Execute) on its own
        ''' thread, with its steps reported to the dialog through the handlers of this class.
        ''' </summary>
        Private Sub startFindDevice()
            myFindDeviceSequence = New CFindDevice(New SendDeviceCollection, myParent, myObjectIdMaskCollection, mySearchIPInfo, myUntyMode, myJapan)
            With myFindDeviceSequence
                .NextStepEvent = AddressOf NextStep
                .EndStepEvent = AddressOf EndStep
                .SetProgressByPercent = AddressOf SetProgressByPercentEvent
                .InitProgress = AddressOf InitProgressEvent
                .SetSequenceLoopCount = AddressOf SetSequenceLoopCountEvent
                .NextDevice = AddressOf NextDeviceEvent
                .NextSequence = AddressOf NextSequenceEvent
            End With
            myThread = New Threading.Thread(AddressOf myFindDeviceSequence.Execute)
            myThread.IsBackground = True
            myThread.Start()
        End Sub

    End Class

End Namespace
