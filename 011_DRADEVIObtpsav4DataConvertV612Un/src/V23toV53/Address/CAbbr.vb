' Converts V23 address abbreviation entries to V53 in two stages. DataConvertV30 first turns the
' V23 data into V30, and then DataConvertV612 turns that V30 data into V53. No V23 field is mapped
' straight to V53, so a field reaches V53 only if both stages carry it. V53KM only aliases the V53
' data object namespace.
Imports V53KM = DRADEVIO.bt.psa.v4.DataObjectV53
Namespace V23toV53.Address
    Public Class CAbbr
        ''' <summary>
        ''' convert collection V23 to collection v53
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns>new collection</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.Address.CAbbrCollection) As v4.DataObjectV53.Device.Address.CAbbrCollection
            ' The inner call builds a complete V30 collection, and the outer call converts that
            ' collection to V53.
            Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV53.Address.CAbbr.CreateCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList))

        End Function

        ''' <summary>
        ''' convert collection from index
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <returns>next num required convert</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.Address.CAbbrCollection,
                                              ByRef destList As v4.DataObjectV53.Device.Address.CAbbrCollection,
                                              ByVal intStartIndex As Integer) As Integer

            Dim _V30Collect As v3.DataObjectV30.Device.Address.CAbbrCollection
            ' The whole source list is converted to V30 before intStartIndex is used. The start
            ' index and the returned next index are therefore positions in this intermediate
            ' collection.
            _V30Collect = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)
            Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV53.Address.CAbbr.MoveCollection(_V30Collect, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' convert from v23 to v53
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns>value convert</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.Address.CAbbr, ByRef dest As V53KM.Device.Address.CAbbr) As V53KM.Device.Address.CAbbr

            Dim v30 As v3.DataObjectV30.Device.Address.CAbbr
            ' Nothing is passed as the V30 target, so the intermediate object comes from the first
            ' stage, and the caller's dest reaches only the V53 stage.
            v30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, Nothing)

            Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV53.Address.CAbbr.ConvertItem(v30, dest)

        End Function

    End Class

End Namespace
