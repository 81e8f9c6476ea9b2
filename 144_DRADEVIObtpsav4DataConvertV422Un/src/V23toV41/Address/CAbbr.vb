' Converts V23 CAbbr address-book entries and collections straight to V41 by delegating each call
' to the V23-to-V41 CAbbr converter in DataConvertV41. There is no intermediate model and no state
' held here. CreateCollection yields a V41 collection, MoveCollection fills a collection the
' caller supplies from a start index, and ConvertItem handles one entry.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address

Namespace V23toV41.Address


    Public Class CAbbr

        ''' <summary>
        ''' コレクション生成
        ''' </summary>
        ''' <param name="sourceList">変換元データ</param>
        ''' <returns>変換後データ</returns>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbrCollection
            Dim DataTmp0 As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbrCollection = DataConvertV41.UnityToUnity.V23toV41.Address.CAbbr.CreateCollection(sourceList)
            ' The collection from DataConvertV41 is returned directly, with nothing added or
            ' filtered here.
            Return DataTmp0
        End Function

        ''' <summary>
        ''' 項目転送
        ''' </summary>
        ''' <param name="sourceList">変換元リスト</param>
        ''' <param name="destList">変換先リスト</param>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection, _
                                              ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            ' The source list, destination list and start index are all forwarded as given.
            Dim res As Integer = DataConvertV41.UnityToUnity.V23toV41.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
            ' The converter's integer result is returned unchanged.
            Return res
        End Function

        ''' <summary>
        ''' 新しい構成に変換する(V2-3)
        ''' </summary>
        ''' <param name="source">アドレス帳(短縮テーブル)</param>
        ''' <returns>アドレス帳(短縮テーブル)</returns>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbr
            '変換処理
            Dim ItemDest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbr = DataConvertV41.UnityToUnity.V23toV41.Address.CAbbr.ConvertItem(source, dest)

            ' dest is passed straight to the converter and never assigned in this method. The
            ' converted entry comes back as ItemDest.
            Return ItemDest
        End Function


    End Class
End Namespace
