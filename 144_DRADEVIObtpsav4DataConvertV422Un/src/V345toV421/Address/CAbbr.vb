Imports SrcDevice = DRADEVIO.bt.psa.v4.DataObjectV345.Device
Imports DstDevice = DRADEVIO.bt.psa.v4.DataObjectV421.Device
Imports FirstStep = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V345toV53.Address.CAbbr
Imports SecondStep = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V53toV421.Address.CAbbr

Namespace V345toV421.Address
    ''' <summary>
    ''' V345 to V421 through V53: DataConvertV345's V345toV53, then DataConvertV421's V53toV421 (a default CAppOption, colour and tracks kept).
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
