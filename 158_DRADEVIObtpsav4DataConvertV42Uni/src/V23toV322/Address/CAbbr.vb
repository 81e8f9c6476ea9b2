' Converts abbreviated address entries from the V23 model to the V322 model in two hops: V23toV40
' first turns the V23 data into a V40 intermediate, then V40toV322 turns that into V322. The
' caller never sees the V40 objects, and the class holds no state between calls.
Namespace V23toV322.Address
''' <summary>
''' UnityからV322への変換
''' </summary>
Public Class CAbbr

    ''' <summary>
    ''' Builds a brand-new V322 collection from a V23 collection.
    ''' </summary>
    Public Shared Function CreateCollection( _
        sourceList As V2.DataObjectV23.Device.Address.CAbbrCollection) As V4.DataObjectV322.Device.Address.CAbbrCollection

        ' The inner call runs first and yields a temporary V40 collection, which the outer call
        ' then converts into the V322 result.
        Dim destList As V4.DataObjectV322.Device.Address.CAbbrCollection = _
                   V4.DataConvertV42.UnityToUnity.V40toV322.Address.CAbbr.CreateCollection( _
                       V4.DataConvertV42.UnityToUnity.V23toV40.Address.CAbbr.CreateCollection(sourceList))

        Return destList

    End Function

    ''' <summary>
    ''' Returns the count reported by the V40toV322 stage for items moved into destList from
    ''' intStartIndex.
    ''' </summary>
    Public Shared Function MoveCollection( _
        sourceList As V2.DataObjectV23.Device.Address.CAbbrCollection, _
        ByRef destList As V4.DataObjectV322.Device.Address.CAbbrCollection, _
        intStartIndex As Integer) As Integer

        ' The whole source is first converted into a fresh V40 collection, so every call pays for
        ' a full intermediate copy before anything is moved into destList.
        MoveCollection = V4.DataConvertV42.UnityToUnity.V40toV322.Address.CAbbr.MoveCollection( _
                              V4.DataConvertV42.UnityToUnity.V23toV40.Address.CAbbr.CreateCollection(sourceList), _
                              destList, _
                              intStartIndex)

    End Function

    Public Shared Function ConvertItem( _
    ByVal source As V2.DataObjectV23.Device.Address.CAbbr, _
    ByRef dest As V4.DataObjectV322.Device.Address.CAbbr) As V4.DataObjectV322.Device.Address.CAbbr

        ' Nothing is passed as the V40 destination, so no caller object is involved in the first
        ' hop; only dest takes part in the second.
        Return _
            V4.DataConvertV42.UnityToUnity.V40toV322.Address.CAbbr.ConvertItem( _
                V4.DataConvertV42.UnityToUnity.V23toV40.Address.CAbbr.ConvertItem(source, Nothing), _
                dest)

    End Function

End Class
End Namespace
