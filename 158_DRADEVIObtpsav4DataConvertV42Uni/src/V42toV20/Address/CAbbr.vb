Imports SrcDevice = DRADEVIO.bt.psa.v4.DataObjectV42.Device
Imports DstDevice = DRADEVIO.bt.psa.v2.DataObject.Device
Imports FirstStep = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV30.Address.CAbbr
Imports SecondStep = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV20.Address.CAbbr

Namespace V42toV20.Address
    ''' <summary>
    ''' V4.2 to V2.0 through V3.0: V42toV30, then the v3 DataConvertV30's V30toV20.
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
