Imports SrcDevice = DRADEVIO.bt.psa.v4.DataObjectV422.Device
Imports DstDevice = DRADEVIO.bt.psa.v4.DataObjectV34.Device
Imports FirstStep = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V422toV40.Address.CAbbr
Imports SecondStep = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV34.Address.CAbbr

Namespace V422toV34.Address
    ''' <summary>
    ''' V4.2.2 to V3.4 through V4.0: V422toV40, then DataConvertV34's V40toV34.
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

        Public Shared Function Convert(ByVal sourceList As SrcDevice.Address.CAbbrCollection) As DstDevice.Address.CAbbrCollection
            Return SecondStep.Convert(FirstStep.Convert(sourceList))
        End Function

        Public Shared Function Convert(ByVal source As SrcDevice.Address.CAbbr) As DstDevice.Address.CAbbr
            Return SecondStep.Convert(FirstStep.Convert(source))
        End Function

    End Class
End Namespace
