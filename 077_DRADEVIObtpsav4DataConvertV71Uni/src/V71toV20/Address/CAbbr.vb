' Converts address-book abbreviation entries from the V71 model down to V20 by chaining three
' existing converters: V71→V30, then V30→V23, then V23→V20. Each public method is only a
' composition and holds no field mapping of its own. The intermediate V30 and V23 objects are
' built fresh on every call. Only the last stage ever receives anything the caller supplies.
Imports V71 = DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address
Imports V20 = DRADEVIO.bt.psa.v2.DataObject.Device.Address
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address

Imports Conv71to30 = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV30
Imports Conv30to23 = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V30toV23
Imports Conv23to20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20

Namespace V71toV20.Address
Public Class CAbbr
    Public Shared Function CreateCollection(ByVal sourceList As V71.CAbbrCollection) As V20.CAbbrCollection
        Return Conv23to20.Address.CAbbr.CreateCollection(Conv30to23.Address.CAbbr.CreateCollection(Conv71to30.Address.CAbbr.CreateCollection(sourceList)))
    End Function
    ''' <summary>
    ''' The V71 list is first turned into complete V30 and V23 collections. Only the final V23→V20
    ''' step moves entries into destList, starting at intStartIndex, and its Integer result is
    ''' returned unchanged.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As V71.CAbbrCollection, ByRef destList As V20.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        Return Conv23to20.Address.CAbbr.MoveCollection(Conv30to23.Address.CAbbr.CreateCollection(Conv71to30.Address.CAbbr.CreateCollection(sourceList)), destList, intStartIndex)
    End Function
    Public Shared Function ConvertItem(ByVal source As V71.CAbbr, ByRef dest As V20.CAbbr) As V20.CAbbr
        Return Conv23to20.Address.CAbbr.ConvertItem(Conv30to23.Address.CAbbr.ConvertItem(Conv71to30.Address.CAbbr.ConvertItem(source, Nothing), Nothing), dest)
    End Function
End Class
End Namespace
