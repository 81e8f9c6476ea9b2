Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Address

Namespace V20toV30.Address
''' <summary>
''' Converts V20 CAbbr data to V30 in two hops. The DataConvertV23 layer takes V20 to V23, then
''' V23toV30 takes V23 to V30. No field mapping happens in this class, so any change in the result
''' belongs in one of those two layers.
''' </summary>
Public Class CAbbr

    ''' <summary>
    ''' Create a collection
    ''' </summary>
    ''' <param name="sourceList">ref CAbbrCollection</param>
    ''' <returns>CAbbrCollection</returns>
    ''' <remarks>
    ''' <para>Created 2013/03/06</para>
    ''' </remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection

        '--> Deja que DataConvertV23 resuelva todo (mas Juntas)
        '--> Convert V20 to V23
        Dim iSource As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)
        '--> Convert V23 a V30
        Return V23toV30.Address.CAbbr.CreateCollection(iSource)

    End Function

    ''' <summary>
    ''' Move a collection
    ''' </summary>
    ''' <param name="sourceList">ref CAbbrCollection</param>
    ''' <param name="destList">ref CAbbrCollection</param>
    ''' <param name="intStartIndex">ref Integer</param>
    ''' <returns>Integer</returns>
    ''' <remarks>
    ''' <para>Created 2013/03/06</para>
    ''' </remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, _
                                          ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection, _
                                          ByVal intStartIndex As Integer) As Integer

        '--> Deja que DataConvertV23 resuelva todo (mas Juntas)
        '--> Convert V20 to V23
        Dim iSource As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection
        ' The whole V20 list goes through CreateCollection, not a move, so sourceList is converted
        ' as a whole. intStartIndex and destList are then handed to the V23-to-V30 move unchanged,
        ' and the returned Integer comes from that step.
        iSource = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(sourceList)

        '--> Return MoveCollection V23 a V30
        Return V23toV30.Address.CAbbr.MoveCollection(iSource, destList, intStartIndex)

    End Function

    ''' <summary>
    ''' Create a item from V20 to V30
    ''' </summary>
    ''' <param name="source">CAbbr - object source</param>
    ''' <param name="dest">ref CAbbr - Object to fill</param>
    ''' <returns>CAbbr</returns>
    ''' <remarks>
    ''' <para>Created 2013/03/06</para>
    ''' </remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr, _
                                       ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
        '--> Deja que DataConvertV23 resuelva todo (mas Juntas)
        '--> Convert V20 to V23
        Dim iSource As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr
        ' Nothing is passed as the V23 destination and only the returned V23 object is used. The
        ' caller's dest is touched only by the V23-to-V30 step.
        iSource = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.ConvertItem(source, Nothing)
        '--> Convert V23 a V30
        Return V23toV30.Address.CAbbr.ConvertItem(iSource, dest)

    End Function
End Class
End Namespace
