' Converts V23 CAbbr address-book entries to V64 as a whole collection, as a move into an existing
' collection, or as a single item. Each method chains the V23toV30 converter with the V30toV64 one
' and returns the second stage's result unchanged. No state is kept between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device

Namespace V23toV64.Address

    Public Class CAbbr

        ''' <summary>アドレス帳コンボボタンのコレクションを生成する</summary>
        ''' <param name="sourceList">コレクション</param>
        ''' <returns>アドレス帳コンボボタンオブジェクトを格納した配列</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV64.Device.Address.CAbbrCollection

            ' The inner call runs first and yields a V30 collection, which is then the only input
            ' to the V30toV64 CreateCollection.
            Return DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V30toV64.Address.CAbbr.CreateCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList))

        End Function

        ''' <summary>アドレス帳コンボボタンデータのコレクションをコピー後、変換する</summary>
        ''' <param name="sourceList">変換元オブジェクト</param>
        ''' <param name="destList">変換先オブジェクト</param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection, _
                                              ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV64.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            ' The V23 collection is rebuilt with CreateCollection, not MoveCollection, so only the
            ' V30 copy is moved into destList starting at intStartIndex.
            Dim sourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList)
            ' The returned integer is the V30toV64 MoveCollection's result, passed back unchanged.
            Return DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V30toV64.Address.CAbbr.MoveCollection(sourceV30, destList, intStartIndex)

        End Function

        ''' <summary>アドレス帳コンボボタンデータをコピー後、変換する</summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV64.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV64.Device.Address.CAbbr

            ' Nothing is the first stage's destination, so the caller's ByRef dest is handed only
            ' to the V30toV64 ConvertItem.
            Return DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V30toV64.Address.CAbbr.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, Nothing), dest)

        End Function

    End Class

End Namespace
