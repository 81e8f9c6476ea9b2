' Converts v2 abbreviation address entries and collections into V70 Address objects by passing
' them through V20toV23, V23toV30 and V30toV70 converters, innermost first. Each earlier stage's
' result becomes the next stage's source. The early stages either get Nothing as dest or build
' collections with CreateCollection. Only the V30toV70 stage sees the caller's dest or destList.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V30toV70.Address
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address

Namespace V20toV70.Address
Public Class CAbbr

#Region " Methods "

#Region " Public Shared Methods(Create, Move, Convert) "

    '---Create(1 collection)---
    Public Shared Function CreateCollection( _
                        ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection) _
                        As CAbbrCollection
        ' This makes three nested CreateCollection calls, so every version step produces its own
        ' collection. The V70 collection is the one returned.
        Return DataConvertV70.UnityToUnity.V30toV70.Address.CAbbr.CreateCollection( _
                DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection( _
                DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)))
    End Function

    '---Move(1 collection object)---
    Public Shared Function MoveCollection( _
                        ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, _
                        ByRef destList As CAbbrCollection, _
                        ByVal intStartIndex As Integer) As Integer

        ' The move happens only at the final step. The source first becomes a V30 collection
        ' through two CreateCollection calls. Then the V30toV70 MoveCollection places it into
        ' destList starting at intStartIndex, and its Integer result is returned.
        Return DataConvertV70.UnityToUnity.V30toV70.Address.CAbbr.MoveCollection( _
                DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection( _
                DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)), _
                destList, _
                intStartIndex)

    End Function

    '---Convert(1 object)---
    Public Shared Function ConvertItem( _
                        ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr, _
                        ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV70.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV70.Device.Address.CAbbr
        ' The ByRef dest is forwarded only to the V30toV70 ConvertItem. The V20toV23 and V23toV30
        ' conversions are each called with Nothing.
        Return DataConvertV70.UnityToUnity.V30toV70.Address.CAbbr.ConvertItem( _
                DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem( _
                DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(source, Nothing), _
                Nothing), _
                dest)

    End Function


#End Region

#End Region

End Class
End Namespace
