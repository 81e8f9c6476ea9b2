' Converts V3.2 address book data to V3.2.2 by chaining two conversions. Each method first turns
' the input into its V4.0 form. It then passes that to the matching V40toV322 method and returns
' the result.
Imports SrcAddress = DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address
Imports DstAddress = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address

Namespace V32toV322.Address
    ''' <summary>
    ''' V3.2 data reaches V3.2.2 through V4.0, as this part's other V3x converters do: the V32toV40 step of DataConvertV40, then the V40toV322 step.
    ''' </summary>
    Public Class CAbbr

        Public Shared Function CreateCollection(ByVal sourceList As SrcAddress.CAbbrCollection) As DstAddress.CAbbrCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.Address.CAbbr.CreateCollection(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V32toV40.Address.CAbbr.CreateCollection(sourceList))
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As SrcAddress.CAbbrCollection, ByRef destList As DstAddress.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' The whole source list becomes V4.0 before any slot is filled, and the returned count
            ' comes from the V40toV322 step.
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.Address.CAbbr.MoveCollection(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V32toV40.Address.CAbbr.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As SrcAddress.CAbbr, ByRef dest As DstAddress.CAbbr) As DstAddress.CAbbr
            ' Because dest is ByRef all the way through, a Nothing dest comes back holding the new
            ' object.
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.Address.CAbbr.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V32toV40.Address.CAbbr.ConvertItem(source, Nothing), dest)
        End Function
    End Class
End Namespace
