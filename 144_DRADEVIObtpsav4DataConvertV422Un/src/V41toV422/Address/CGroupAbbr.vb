Imports SrcDevice = DRADEVIO.bt.psa.v4.DataObjectV41.Device
Imports DstDevice = DRADEVIO.bt.psa.v4.DataObjectV422.Device
Imports FirstStep = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV53.Address.CGroupAbbr
Imports SecondStep = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V53toV422.Address.CGroupAbbr

Namespace V41toV422.Address
    ''' <summary>
    ''' V41 to V422 through V53: DataConvertV41's V41toV53, then V53toV422 (a default CAppOption, colour and tracks kept).
    ''' </summary>
    Public Class CGroupAbbr

        Public Shared Function Convert(ByVal sourceList As SrcDevice.Address.CGroupAbbrCollection) As DstDevice.Address.CGroupAbbrCollection
            Return SecondStep.Convert(FirstStep.Convert(sourceList))
        End Function

        Public Shared Function Convert(ByVal source As SrcDevice.Address.CGroupAbbr) As DstDevice.Address.CGroupAbbr
            Return SecondStep.Convert(FirstStep.Convert(source))
        End Function

    End Class
End Namespace
