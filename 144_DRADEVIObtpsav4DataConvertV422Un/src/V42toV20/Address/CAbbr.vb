' Exposes the V42-to-V20 address-list (CAbbr) conversions under this library's namespace. Each
' method passes its arguments unchanged to the same-named method in the DataConvertV42 library and
' returns that method's result. The full namespace path on each call aims it at that library's
' class, not this same-named one.
Imports DRADEVIO.bt.psa.v4.DataObjectV42

Namespace V42toV20.Address
    ''' <summary>
    ''' あて先リスト設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr
        ''' <summary>
        ''' クラスの新しいインスタンスを初期化します。
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection
            ' The returned V20 collection is exactly what the V42 library builds from sourceList.
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV20.Address.CAbbr.CreateCollection(sourceList)

        End Function

        ''' <summary>
        ''' リスト内コピー
        ''' </summary>
        ''' <param name="sourceList">コピー元</param>
        ''' <param name="destList">コピー先</param>
        ''' <param name="intStartIndex">コピー先開始インデックス</param>
        ''' <returns>コピー件数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CAbbrCollection, _
                                              ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Int32) As Int32

            ' destList, the start index and the returned copy count all follow the V42 library's
            ' rules for an in-place list copy.
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV20.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' 個別変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">コピー先</param>
        ''' <returns>変換結果</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.CAbbr, _
                                           ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr) As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbr

            ' source and dest are forwarded as given, so the handling of a Nothing dest is decided
            ' by the V42 library's ConvertItem.
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV20.Address.CAbbr.ConvertItem(source, dest)

        End Function

    End Class

End Namespace
