Namespace V20toV53.Address
    ''' <summary>
    ''' Converts V20 address abbreviations to V53 by running the V20 to V23, V23 to V30 and V30 to
    ''' V53 converters in turn. Each stage accepts only the previous stage's output type, so the
    ''' order of the calls is fixed.
    ''' </summary>
    Public Class CAbbr

        ''' <summary>
        ''' Creates the collection.
        ''' </summary>
        ''' <param name="sourceList">Type is collection of V20.</param>
        ''' <returns>Type is collection of V53.</returns>
        Public Shared Function CreateCollection( _
                                   ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection) _
                                   As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection
            Return V30toV53.Address.CAbbr.CreateCollection(v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection( _
                                                           v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)))
        End Function

        ''' <summary>
        ''' Move from v20 to v53
        ''' </summary>
        ''' <param name="sourceList">V20 source list</param>
        ''' <param name="destList">V53 dest list</param>
        ''' <param name="intStartIndex">Start index for assign</param>
        ''' <returns>Next empty index for insert new item</returns>
        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObject.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' The whole V20 list first becomes a complete V30 collection. Only the last stage
            ' writes into destList, starting at intStartIndex, and its result is returned
            ' unchanged.
            Return V30toV53.Address.CAbbr.MoveCollection(v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection( _
                                                           v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)), destList, intStartIndex)
        End Function

        ''' <summary>
        ''' Convert item
        ''' </summary>
        ''' <param name="source">Type is V20.</param>
        ''' <param name="dest">Type is V53.</param>
        ''' <returns>Type is V53.</returns>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr
            ' The two inner stages receive Nothing as destination; only the final stage receives
            ' the caller's dest.
            Return V30toV53.Address.CAbbr.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(
                                                           v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(source, Nothing), Nothing), dest)
        End Function

    End Class
End Namespace
