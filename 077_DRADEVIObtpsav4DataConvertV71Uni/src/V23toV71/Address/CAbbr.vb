' Converts version 2.3 abbreviation address entries, as a new list, an insertion into an existing
' list or a single item, into version 7.1 objects. Each method first converts to 3.0 with the v3
' library, then passes that result to the matching 3.0-to-7.1 converter. No field is mapped and no
' state is kept here.
Namespace V23toV71.Address
''' <summary>
''' 短縮モデル の概要の説明です
''' </summary>
Public Class CAbbr
    ''' <summary>
    ''' CAbbrCollection クラスのインスタンス生成
    ''' </summary>
    ''' <param name="sourceList">短縮モデルリスト</param>
    ''' <returns>CAbbrCollectionクラス</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection) As DataObjectV71.Device.Address.CAbbrCollection
        ' The 2.3 list is rebuilt as a 3.0 collection first, and the 3.0-to-7.1 stage creates the
        ' returned collection from it.
        Return V30toV71.Address.CAbbr.CreateCollection(V3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList))
    End Function

    ''' <summary>
    ''' The whole source list becomes a new 3.0 collection first. Insertion into the ByRef destList
    ''' from intStartIndex, and the index returned, are left to the 3.0-to-7.1 MoveCollection.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection, _
                                             ByRef destList As DataObjectV71.Device.Address.CAbbrCollection, _
                                             ByVal intStartIndex As Integer) As Integer
        Return V30toV71.Address.CAbbr.MoveCollection(V3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList), _
                                        destList, _
                                        intStartIndex)
    End Function

    ''' <summary>
    ''' 短縮モデル クラスのインスタンス生成
    ''' </summary>
    ''' <param name="source">変換前クラス</param>
    ''' <param name="dest">変換後クラス</param>
    ''' <returns>CAbbrクラス</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr, _
                                             ByRef dest As DataObjectV71.Device.Address.CAbbr) As DataObjectV71.Device.Address.CAbbr
        ' Only the second stage receives the caller's dest; the 3.0 item is built with a Nothing
        ' destination.
        Return V30toV71.Address.CAbbr.ConvertItem(V3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, Nothing), dest)
    End Function

End Class
End Namespace
