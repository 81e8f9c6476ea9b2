Imports SrcDevice = DRADEVIO.bt.psa.v3.DataObjectV31.Device
Imports DstDevice = DRADEVIO.bt.psa.v4.DataObjectV422.Device
Imports FirstStep = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V31toV40.Address.CAbbr
Imports SecondStep = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V40toV422.Address.CAbbr

Namespace V31toV422.Address
    ''' <summary>
    ''' V31 to V422 through V40: the V4.0 converter's V31toV40, then V40toV422.
    ''' </summary>
    Public Class CAbbr

        Public Shared Function CreateCollection(ByVal sourceList As SrcDevice.Address.CAbbrCollection) As DstDevice.Address.CAbbrCollection
            Return SecondStep.CreateCollection(FirstStep.CreateCollection(sourceList))
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As SrcDevice.Address.CAbbrCollection, ByRef destList As DstDevice.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Return SecondStep.MoveCollection(FirstStep.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As SrcDevice.Address.CAbbr, ByRef dest As DstDevice.Address.CAbbr) As DstDevice.Address.CAbbr
            Return SecondStep.ConvertItem(FirstStep.ConvertItem(source, Nothing), dest)
        End Function

    End Class
End Namespace
