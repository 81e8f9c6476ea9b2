Imports SrcDevice = DRADEVIO.bt.psa.v4.DataObjectV422.Device
Imports DstDevice = DRADEVIO.bt.psa.v3.DataObjectV31.Device
Imports FirstStep = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V422toV40.Address.CGroupAbbr
Imports SecondStep = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV31.Address.CGroupAbbr

Namespace V422toV31.Address
    ''' <summary>
    ''' V4.2.2 to V3.1 through V4.0: V422toV40, then the V4.0 converter's V40toV31.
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
