' Converts abbreviated-address objects from the DataObjectV30 model back down to the older
' v2.DataObject model in two steps. The V30toV23 CAbbr converter produces a DataObjectV23 object,
' and the V23toV20 CAbbr converter then turns it into the final result. The DataObjectV23 objects
' live only as locals within one call. The methods therefore share nothing and may be called in
' any order.
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v2.DataObject.Device

Namespace V30toV20.Address
Public Class CAbbr

    ''************************************************************************************
    ''' <summary>
    '''  短縮アドレスオブジェクト変換
    ''' </summary>
    ''' <param name="sourceList">短縮アドレスオブジェクト一覧</param>
    ''' <returns>短縮アドレスオブジェクト一覧</returns>
    ''' <history>v2.000  2014.02.28
    '''          v2.060  2014.05.09  RC Patch Start Dokodemo
    ''' </history>
    ''************************************************************************************
    Public Shared Function CreateCollection(ByVal sourceList As psa.v3.DataObjectV30.Device.Address.CAbbrCollection) As v2.DataObject.Device.Address.CAbbrCollection

        ' The intermediate DataObjectV23 collection is built in full from the source list before
        ' the V23toV20 step runs on it.
        Dim tmpResult As psa.v2.DataObjectV23.Device.Address.CAbbrCollection = v4.DataConvertV65.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList)
        ' The v2.DataObject collection returned is exactly what the V23toV20 CreateCollection
        ' builds; no checks are added here.
        Dim ret As v2.DataObject.Device.Address.CAbbrCollection = v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection(tmpResult)

        Return ret
    End Function

    ''' <summary>
    '''  短縮アドレスオブジェクト一覧変換
    ''' </summary>
    ''' <param name="sourceList">変換元短縮アドレスオブジェクト一覧</param>
    ''' <param name="destList">変換後短縮アドレスオブジェクト一覧</param>
    ''' <param name="intStartIndex">設定を始める位置</param>
    ''' <returns>設定終了された位置</returns>
    Public Shared Function MoveCollection(ByVal sourceList As psa.v3.DataObjectV30.Device.Address.CAbbrCollection, _
                                     ByRef destList As v2.DataObject.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

        ' The first hop builds a new intermediate collection from the whole source list. Only the
        ' final hop writes into the caller's destList, starting at intStartIndex.
        Dim tmpResult As psa.v2.DataObjectV23.Device.Address.CAbbrCollection = v4.DataConvertV65.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceList)
        ' The end position is passed back unchanged from the V23toV20 MoveCollection. A collection
        ' assigned to the ByRef destList along the way is what the caller holds afterward.
        Return v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection(tmpResult, destList, intStartIndex)
    End Function

    ''************************************************************************************
    ''' <summary>
    ''' 短縮アドレスオブジェクト変換
    ''' </summary>
    ''' <param name="source">短縮アドレスオブジェクト</param>
    ''' <param name="dest">短縮アドレスオブジェクト</param>
    ''' <returns>短縮アドレスオブジェクト</returns>
    ''' <history>v2.000  2014.02.28  V2.0初版
    '''          v2.060  2014.05.09  RC Patch Start Dokodemo
    ''' </history>
    ''************************************************************************************
    Public Shared Function ConvertItem(ByVal source As psa.v3.DataObjectV30.Device.Address.CAbbr, _
                                       ByRef dest As v2.DataObject.Device.Address.CAbbr) As v2.DataObject.Device.Address.CAbbr


        Dim tmpSorce As psa.v3.DataObjectV30.Device.Address.CAbbr = source
        ' Starting the intermediate at Nothing means the V30toV23 result alone decides which
        ' DataObjectV23 object is handed on.
        Dim tmpDest As psa.v2.DataObjectV23.Device.Address.CAbbr = Nothing
        tmpDest = v4.DataConvertV65.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(tmpSorce, tmpDest)

        ' dest is ByRef and reaches only this step. A new object assigned to it here also updates
        ' the caller's variable.
        Dim ret As v2.DataObject.Device.Address.CAbbr = v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem(tmpDest, dest)

        Return ret
    End Function

End Class
End Namespace
