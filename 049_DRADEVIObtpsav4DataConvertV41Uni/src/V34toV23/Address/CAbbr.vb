' Converts address abbreviation data from V34 objects to V23 objects in two hops, V34 to V30 and
' then V30 to V23, with no V20 step. Collections, moves into an existing collection and single
' entries each chain the two converters, and the class keeps no state.
Option Strict On
Imports DRADEVIO.bt.psa.v2
Namespace V34toV23.Address
''' <summary>
''' UnitíInterface CAbbrCollection
''' </summary>
Public Class CAbbr
    ''' <summary>Create the dest object.</summary>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection
        'Unity To Interface:V34toV30
        Dim abbrCollectionV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection = DataConvertV41.UnityToUnity.V34toV30.Address.CAbbr.CreateCollection(sourceList)
        'Interface To Unity:V30toV23
        Dim abbrCollectionV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection = DataConvertV41.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(abbrCollectionV30)
        Return abbrCollectionV23
    End Function
    ''' <summary>Move the source list to dest.</summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        ' intEndIndex is whatever the V30toV23 MoveCollection returns.
        Dim intEndIndex As Integer
        'Unity To Interface:V34toV30
        Dim abbrCollectionV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection = DataConvertV41.UnityToUnity.V34toV30.Address.CAbbr.CreateCollection(sourceList)
        ' Only the second hop moves. The source is first turned into a V30 collection through
        ' CreateCollection, and then its entries go into destList from intStartIndex.
        intEndIndex = DataConvertV41.UnityToUnity.V30toV23.Address.CAbbr.MoveCollection(abbrCollectionV30, destList, intStartIndex)
        Return intEndIndex
    End Function
    ''' <summary>UnityùÔ¤ÝèZbg</summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr
        'Unity To Interface:V34toV30
        Dim destV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr = Nothing
        ' The V30 target is Nothing, so the first hop works without an existing object. The
        ' caller's dest is given only to the V30toV23 step.
        destV30 = DataConvertV41.UnityToUnity.V34toV30.Address.CAbbr.ConvertItem(source, destV30)
        'Interface To Unity:V30toV23
        Dim destV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr = DataConvertV41.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(destV30, dest)
        Return destV23
    End Function
End Class
End Namespace
