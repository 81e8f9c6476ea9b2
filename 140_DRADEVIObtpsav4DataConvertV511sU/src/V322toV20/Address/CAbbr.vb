' Forwards abbreviation list and item conversions from the V322 address objects to the v2 address
' objects. Each argument goes unchanged to the same-named method of DataConvertV322's
' UnityToUnity.V322toV20.Address.CAbbr, whose result is returned as is.
Namespace V322toV20.Address
    Public Class CAbbr

        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbrCollection _
                                                ) As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection

            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV20.Address.CAbbr.CreateCollection(sourceList)

        End Function

        ''' <summary>
        ''' destList is passed through ByRef, so if the target method replaces the list, the
        ''' caller's variable follows it.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbrCollection _
                                             , ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection _
                                             , ByVal intStartIndex As Integer _
                                             ) As Integer

            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV20.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' dest keeps its ByRef link to the caller across the forwarding call.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbr _
                                           , ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr _
                                           ) As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr

            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV20.Address.CAbbr.ConvertItem(source, dest)

        End Function


    End Class

End Namespace
