' Converts V5.1.1s abbreviation entries and collections to V3.1 by running the V5.0 step and
' passing its result straight to the V3.1 step.
Imports SrcDevice = DRADEVIO.bt.psa.v4.DataObjectV511s.Device
Imports DstDevice = DRADEVIO.bt.psa.v3.DataObjectV31.Device
Imports FirstStep = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V511stoV50.Address.CAbbr
Imports SecondStep = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV31.Address.CAbbr

Namespace V511stoV31.Address
    ''' <summary>
    ''' V5.1.1s to V3.1 through part 053's V5.0: V511stoV50, then V50toV31.
    ''' </summary>
    Public Class CAbbr

        Public Shared Function CreateCollection(ByVal sourceList As SrcDevice.Address.CAbbrCollection) As DstDevice.Address.CAbbrCollection
            Return SecondStep.CreateCollection(FirstStep.CreateCollection(sourceList))
        End Function

        Public Shared Function ConvertItem(ByVal source As SrcDevice.Address.CAbbr, ByRef dest As DstDevice.Address.CAbbr) As DstDevice.Address.CAbbr
            ' Nothing is the first hop's target. dest is passed as the caller's variable, so a
            ' ByRef parameter in the V3.1 hop can replace it.
            Return SecondStep.ConvertItem(FirstStep.ConvertItem(source, Nothing), dest)
        End Function

    End Class
End Namespace
