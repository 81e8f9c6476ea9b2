Imports SrcDevice = DRADEVIO.bt.psa.v4.DataObjectV421.Device
Imports DstDevice = DRADEVIO.bt.psa.v3.DataObjectV31.Device
Imports TargetStep = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V421toV31.Address.CAbbr

Namespace V421toV31.Address
    ''' <summary>
    ''' Forwards to DataConvertV421's class of the same name.
    ''' </summary>
    Public Class CAbbr

        Public Shared Function CreateCollection(ByVal sourceList As SrcDevice.Address.CAbbrCollection) As DstDevice.Address.CAbbrCollection
            Return TargetStep.CreateCollection(sourceList)
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As SrcDevice.Address.CAbbrCollection, ByRef destList As DstDevice.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Return TargetStep.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As SrcDevice.Address.CAbbr, ByRef dest As DstDevice.Address.CAbbr) As DstDevice.Address.CAbbr
            Return TargetStep.ConvertItem(source, dest)
        End Function

        Public Shared Function Convert(ByVal sourceList As SrcDevice.Address.CAbbrCollection) As DstDevice.Address.CAbbrCollection
            Return TargetStep.Convert(sourceList)
        End Function

        Public Shared Function Convert(ByVal source As SrcDevice.Address.CAbbr) As DstDevice.Address.CAbbr
            Return TargetStep.Convert(source)
        End Function

    End Class
End Namespace
