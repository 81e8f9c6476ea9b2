' Converts V322 address abbreviation entries to V30 by two routes. CreateCollection,
' MoveCollection and ConvertItem pass through a V40 intermediate using the DataConvertV34
' UnityToUnity converters. The Convert overloads instead build the V30 objects here: the list
' overload calls the single-item one for each entry, which starts from a defaulted V30 object,
' copies values by reflection, then maps EditFlag through CCommon.
Namespace V322toV30.Address
Public Class CAbbr
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
        Dim dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbrCollection
        Dim result As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
        ' The source list becomes a V40 collection, which the V40toV30 step turns into the new V30
        ' collection returned.
        dest = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V322toV40.Address.CAbbr.CreateCollection(sourceList)
        result = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV30.Address.CAbbr.CreateCollection(dest)
        Return result
    End Function
    ''' <summary>
    ''' リストの変換
    ''' </summary>
    ''' <param name="sourceList">変換元CAbbrCollectionクラス</param>
    ''' <param name="destList">変換先CAbbrCollectionクラス</param>
    ''' <param name="intStartIndex">コピー先の開始位置</param>
    ''' <returns>追加位置からの変換数</returns>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection, ByVal intStartIndex As Int32) As Int32
        Dim listdest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbrCollection
        Dim listresult As Int32
        ' The start index is given only to the V40toV30 step; the first step always converts the
        ' whole source list.
        listdest = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V322toV40.Address.CAbbr.CreateCollection(sourceList)
        listresult = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV30.Address.CAbbr.MoveCollection(listdest, destList, intStartIndex)
        Return listresult
    End Function

    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
        Dim src As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbr = source
        Dim putsdest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr = Nothing
        ' putsdest is Nothing on entry, so the V322toV40 converter supplies the intermediate, and
        ' the caller's ByRef dest reaches only the V40toV30 step.
        putsdest = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V322toV40.Address.CAbbr.ConvertItem(src, putsdest)

        Dim getdest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
        getdest = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV30.Address.CAbbr.ConvertItem(putsdest, dest)

        Return getdest
    End Function

    Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
        Dim dest As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
        ' Entries are converted one by one in enumeration order, so the result has the same count
        ' and order as sourceList; for example, an empty list gives an empty collection.
        For Each source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbr In sourceList
            dest.Add(Convert(source))
        Next
        Convert = dest
    End Function
    Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
        Dim obj As Object
        Dim dest As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
        ' Defaults are set before the reflection copy, so any property the transfer leaves alone
        ' keeps its default value.
        dest.SetDefault(True)
        obj = dest
        CTransferByReflection.Transfer(source, obj)

        ' EditFlag is assigned after the transfer so that the value mapped by GetEditFlag replaces
        ' whatever the reflection copy put there.
        dest.EditFlag = V322toV30.Common.CCommon.GetEditFlag(source.EditFlag)

        Convert = dest
    End Function
End Class
End Namespace
