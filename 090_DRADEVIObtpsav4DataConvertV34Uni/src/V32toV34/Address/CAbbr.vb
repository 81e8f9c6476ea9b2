' The V4.0 object between the two steps exists only as an argument and is never stored. Only the
' second step sees the caller's destination or start index. No exception handling is done, so a
' failure in either step reaches the caller.
Imports SrcAddress = DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address
Imports DstAddress = DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address

Namespace V32toV34.Address
    ''' <summary>
    ''' V3.2 data reaches V3.4 through V4.0: the V32toV40 step, then this part's V40toV34 step.
    ''' </summary>
    Public Class CAbbr

        Public Shared Function CreateCollection(ByVal sourceList As SrcAddress.CAbbrCollection) As DstAddress.CAbbrCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV34.Address.CAbbr.CreateCollection(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V32toV40.Address.CAbbr.CreateCollection(sourceList))
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As SrcAddress.CAbbrCollection, ByRef destList As DstAddress.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' The whole source list is first turned into a new V4.0 collection with
            ' CreateCollection, not moved. Only then does the V40toV34 step move it into destList
            ' from intStartIndex, and the count it returns is passed back.
            Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV34.Address.CAbbr.MoveCollection(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V32toV40.Address.CAbbr.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As SrcAddress.CAbbr, ByRef dest As DstAddress.CAbbr) As DstAddress.CAbbr
            ' The first step gets Nothing as its destination, so the V4.0 item is solely its
            ' return value. dest is used only by the second step.
            Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV34.Address.CAbbr.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V32toV40.Address.CAbbr.ConvertItem(source, Nothing), dest)
        End Function
    End Class
End Namespace
