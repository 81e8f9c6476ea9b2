Imports V3030 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports V20 = DRADEVIO.bt.psa.v2.DataObject
Imports V2020 = DRADEVIO.bt.psa.v2.DataObject
Imports V3130 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23
Namespace V20toV30.Address
''' <summary>
''' Convert V2.0  Address to V3.0 <br/>
''' </summary>
''' <remarks></remarks>
Public Class CAbbr
    ''' <summary>
    ''' Create V3 collection from V2 collection
    ''' </summary>
    ''' <param name="sourceList">V2 collection</param>
    ''' <returns>V3 collection</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As V2020.Device.Address.CAbbrCollection) As V3030.Device.Address.CAbbrCollection
        '----Create V23Collection from V20 collection
        Dim _v23Des As V23.Device.Address.CAbbrCollection = DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)
        '----Convert v23 to v30
        Dim _returnList As V3030.Device.Address.CAbbrCollection = DataConvertV31.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(_v23Des)
        ' The V3.0 collection is built only from the V2.3 collection above; the V2.0 list itself
        ' is never read by the V2.3-to-V3.0 converter.
        Return _returnList
    End Function

    ''' <summary>
    ''' Move items from V2 collection to V3 collection
    ''' </summary>
    ''' <param name="sourceList">V2 collection</param>
    ''' <param name="destList">V3 collection</param>
    ''' <param name="intStartIndex">Start index to add v3 collection (default is count of v3 collection)</param>
    ''' <returns>Number of moved item</returns>
    ''' <remarks>
    ''' If source collection dose NOT have item: return 0<br/>
    ''' Item that be added into destination collection will be removed from source collection
    ''' </remarks>
    Public Shared Function MoveCollection(ByVal sourceList As V2020.Device.Address.CAbbrCollection, _
                                          ByRef destList As V3030.Device.Address.CAbbrCollection, _
                                          ByVal intStartIndex As Integer) As Integer
        ' Items go into a V2.3 collection built from sourceList, and the move to destList is made
        ' from that intermediate collection, so the removal rule in the remarks applies to it.
        Dim _v23Des As V23.Device.Address.CAbbrCollection = DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)
        ' destList is ByRef, so the V2.3-to-V3.0 mover may replace it; intStartIndex is passed
        ' through unchanged and the count returned is the one that mover reports.
        Return DataConvertV31.UnityToUnity.V23toV30.Address.CAbbr.MoveCollection(_v23Des, destList, intStartIndex)
    End Function

    ''' <summary>
    ''' Convert Address item from v2 object to v3 object
    ''' </summary>
    ''' <param name="source">v2 object</param>
    ''' <param name="dest">v3 object</param>
    ''' <returns>v3 object if dest was null</returns>
    ''' <remarks>Return nothing if exception occurs</remarks>
    Public Shared Function ConvertItem(ByVal source As V2020.Device.Address.CAbbr, _
                                       ByRef dest As V3030.Device.Address.CAbbr) As V3030.Device.Address.CAbbr
        '----Adress target on V23
        Dim _v23Device As V23.Device.Address.CAbbr = Nothing
        '----Convert address source v20 to V23
        _v23Device = DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(source, _v23Device)
        '----Convert V23 to V30
        Return DataConvertV31.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(_v23Device, dest)
    End Function

End Class
End Namespace
