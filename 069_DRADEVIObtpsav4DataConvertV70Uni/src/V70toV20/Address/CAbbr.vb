Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataObjectV70
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity
Namespace V70toV20.Address
''' <summary>
''' Converts address abbreviations from V7.0 down to V2.0 in three hops: V7.0 to V3.0, V3.0 to V2.3,
''' then V2.3 to V2.0.
''' </summary>
Public Class CAbbr

    ''' <summary>
    ''' Convert AbbrInfo List
    ''' </summary>
    ''' <param name="sourceList">source list</param>
    ''' <returns>source list</returns>
    ''' <remarks></remarks>
    Shared Function CreateCollection(ByVal sourceList As DataObjectV70.Device.Address.CAbbrCollection) As DataObject.Device.Address.CAbbrCollection
        ' The innermost call runs first, and each hop's output type is the next hop's input.
        Return V23toV20.Address.CAbbr.CreateCollection(V30toV23.Address.CAbbr.CreateCollection(DataConvertV70.UnityToUnity.V70toV30.Address.CAbbr.CreateCollection(sourceList)))
    End Function

    ''' <summary>
    ''' Convert AbbrInfo List
    ''' </summary>
    ''' <param name="sourceList">source list</param>
    ''' <param name="destList">destination list</param>
    ''' <param name="intStartIndex">start Index(default is 0)</param>
    ''' <returns>number of moved item</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV70.Device.Address.CAbbrCollection, _
                                      ByRef destList As DataObject.Device.Address.CAbbrCollection, _
                                      ByVal intStartIndex As Integer) As Integer
        ' Only the final hop moves into destList. The full list passes through V3.0 and V2.3
        ' first, and intStartIndex refers to that V2.3 list.
        Return V23toV20.Address.CAbbr.MoveCollection(V30toV23.Address.CAbbr.CreateCollection(DataConvertV70.UnityToUnity.V70toV30.Address.CAbbr.CreateCollection(sourceList)), _
                                                     destList, intStartIndex)
    End Function

    ''' <summary>
    ''' Convert AbbrInfo item
    ''' </summary>
    ''' <param name="source">The v7.0 AbbrInfo instance</param>
    ''' <param name="dest">The v2.0 AbbrInfo instance</param>
    ''' <returns>v2.0 AbbrInfo instance</returns>
    ''' <remarks></remarks>
    Shared Function ConvertItem(ByVal source As DataObjectV70.Device.Address.CAbbr, _
                                ByRef dest As DataObject.Device.Address.CAbbr) As DataObject.Device.Address.CAbbr
        ' Both intermediate hops get Nothing as their destination. Only dest reaches the V2.0 hop.
        Return V23toV20.Address.CAbbr.ConvertItem(V30toV23.Address.CAbbr.ConvertItem(DataConvertV70.UnityToUnity.V70toV30.Address.CAbbr.ConvertItem(source, Nothing), Nothing), _
                dest)
    End Function

End Class
End Namespace
