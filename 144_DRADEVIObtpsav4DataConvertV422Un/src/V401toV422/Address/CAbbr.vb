Imports SrcDevice = DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports DstDevice = DRADEVIO.bt.psa.v4.DataObjectV422.Device
Imports FirstStep = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV53.Address.CAbbr
Imports SecondStep = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V53toV422.Address.CAbbr

Namespace V401toV422.Address
    ''' <summary>
    ''' V4.0.1 to V4.2.2 through the V5.3 hub: DataConvertV401's V401toV53, then V53toV422 (a default CAppOption, colour and tracks kept).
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
