Namespace V23toV34.Address
    ''' <summary>
    ''' Address abbreviation converters go from V2.3 to V3.0 first, then from V3.0 to V3.4, because
    ''' the V3.0-to-V3.4 converters take V3.0 objects.
    ''' </summary>
    Public Class CAbbr
        ''' <summary>
        ''' Convert V2.3 Collection to V3.4 Collection
        ''' </summary>
        ''' <param name="sourceList">Source Collection</param>
        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.Address.CAbbrCollection) _
         As v4.DataObjectV34.Device.Address.CAbbrCollection
            ' The V2.3 list is first turned into a new V3.0 collection. The returned V3.4
            ' collection is built from that intermediate, not from sourceList.
            Dim objList As v4.DataObjectV34.Device.Address.CAbbrCollection


            ' *************************************
            ' Convert V2.3 Collection to V3.4 Collection
            ' *************************************
            objList = UnityToUnity.V30toV34.Address.CAbbr.CreateCollection( _
                UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList))
            Return objList

        End Function

        ''' <summary>
        ''' Move items from V2.3 Collection to V3.4 collection
        ''' </summary>
        ''' <param name="sourceList">V2.3 Collection (source)</param>
        ''' <param name="destList">V3.4 Collection (destination)</param>
        ''' <param name="intStartIndex">Information of the last item is index.</param>
        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.Address.CAbbrCollection, _
                                              ByRef destList As v4.DataObjectV34.Device.Address.CAbbrCollection, _
                                               ByVal intStartIndex As Integer) As Integer


            ' *************************************
            ' Convert V2.3 Collection to V3.0 Collection
            ' *************************************
            Dim objList As v3.DataObjectV30.Device.Address.CAbbrCollection = _
                    UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)


            ' *************************************
            ' Push items in source collection into destination collection
            ' *************************************
            Dim intRet As Integer = UnityToUnity.V30toV34.Address.CAbbr.MoveCollection( _
                objList, destList, intStartIndex)

            ' The value returned comes unchanged from the V3.0-to-V3.4 MoveCollection. destList is
            ' passed ByRef, so that call may also replace the caller's collection.
            Return intRet

        End Function

        ''' <summary>
        ''' Convert one item of V2.3 type to V3.4 type
        ''' </summary>
        ''' <param name="source">Source Item</param>
        ''' <param name="dest">Destination Item</param>
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.Address.CAbbr, ByRef dest As v4.DataObjectV34.Device.Address.CAbbr) _
            As v4.DataObjectV34.Device.Address.CAbbr

            ' Convert V2.3 Item to V3.0 Item
            Dim xDest As v3.DataObjectV30.Device.Address.CAbbr = UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, Nothing)

            ' The V3.0 step gets Nothing as its destination, so it builds a fresh intermediate
            ' item. Only the caller's dest reaches the V3.4 step.
            Return UnityToUnity.V30toV34.Address.CAbbr.ConvertItem(xDest, dest)
        End Function


    End Class
End Namespace
