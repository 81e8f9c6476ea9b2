' Converts CAbbr address entries from version 53 down to version 20 without mapping any fields
' itself. Each method chains existing converters in a fixed order: V53 to V30, then V30 to V23,
' then V23 to V20. Only the last converter in the chain sees the caller's destination; everything
' before it is built fresh.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Address

Namespace V53toV20.Address
''' <summary>
''' 短縮クラス変換処理
''' </summary>
''' <remarks></remarks>
Public Class CAbbr
#Region "関数(Public)"
    ''' <summary>
    ''' コレクション作成
    ''' </summary>
    ''' <param name="sourceList">変換元CAbbrCollection</param>
    ''' <returns>変換先CAbbrCollection</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection) As DataObject.Device.Address.CAbbrCollection
        ' The V53 list becomes a new V30 collection and then a new V23 collection; this variable
        ' holds that V23 collection, not a V30 one.
        Dim aAbbrList30 As DataObjectV23.Device.Address.CAbbrCollection = _
        DataConvertV61.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(DataConvertV61.UnityToUnity.V53toV30.Address.CAbbr.CreateCollection(sourceList))
        ' The final V23 to V20 step builds the collection that is returned; this method adds no
        ' checks of its own for an empty or Nothing list.
        Return V23toV20.Address.CAbbr.CreateCollection(aAbbrList30)
    End Function
    ''' <summary>
    ''' ｺﾚｸｼｮﾝ移動
    ''' </summary>
    ''' <param name="sourceList">変換元CAbbrCollection</param>
    ''' <param name="destList">変換先CAbbrCollection</param>
    ''' <param name="intStartIndex">変換先移動開始位置</param>
    ''' <returns>変換先コレクション処理件数</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection, _
                                          ByRef destList As DataObject.Device.Address.CAbbrCollection, _
                                          ByVal intStartIndex As Integer) As Integer
        ' Only the source side goes through the intermediate versions; destList stays a V20
        ' collection and is handed to the final step as is.
        Dim aAbbrList30 As DataObjectV23.Device.Address.CAbbrCollection = _
        DataConvertV61.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(DataConvertV61.UnityToUnity.V53toV30.Address.CAbbr.CreateCollection(sourceList))
        ' The V23 to V20 MoveCollection places the converted entries into destList starting at
        ' intStartIndex, and its processed count is returned unchanged.
        Return V23toV20.Address.CAbbr.MoveCollection(aAbbrList30, destList, intStartIndex)
    End Function
    ''' <summary>
    ''' 単票変換
    ''' </summary>
    ''' <param name="source">変換元CAbbr</param>
    ''' <param name="dest">変換先CAbbr</param>
    ''' <returns>変換先CAbbr</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.Address.CAbbr, _
                                       ByRef dest As DataObject.Device.Address.CAbbr) As DataObject.Device.Address.CAbbr
        ' Both intermediate hops receive Nothing as their destination, so they build new objects;
        ' only the final hop receives the caller's dest.
        Return V23toV20.Address.CAbbr.ConvertItem(DataConvertV61.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(DataConvertV61.UnityToUnity.V53toV30.Address.CAbbr.ConvertItem(source, Nothing), Nothing), dest)
    End Function
#End Region

End Class
End Namespace
