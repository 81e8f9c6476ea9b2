' Converts v2.3 address abbreviation entries, singly or as collections, to v3.4 by way of v3.0.
' The V23toV30 converter runs first, and the V30toV34 converter takes its output. No state is
' shared; each call builds its own intermediate v3.0 objects and drops them on return.
Imports DRADEVIO.bt.psa.v4.DataConvertV41
Imports DataObjectV4_V34 = DRADEVIO.bt.psa.v4.DataObjectV34
Imports DataObjectV3_V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataObjectV2_V23 = DRADEVIO.bt.psa.v2.DataObjectV23

Namespace V23toV34.Address

    ''' <summary>
    ''' Address.Abbr に関するコンバートを行います。 ( Ver.2 --> Ver.34 )
    ''' </summary>
    ''' <remarks>
    ''' 2.3 -> 3.0.1 -> 3.4 へ順次変換する
    ''' </remarks>
    Public Class CAbbr


        ''' <summary>
        ''' Abbrコレクションを生成します。
        ''' </summary>
        ''' <param name="sourceList">ソースオブジェクト</param>
        ''' <returns>デスティネーションオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV2_V23.Device.Address.CAbbrCollection) As DataObjectV4_V34.Device.Address.CAbbrCollection
            Dim destList As DataObjectV4_V34.Device.Address.CAbbrCollection

            ' Both collection conversions run over the entire list. The intermediate v3.0
            ' collection is discarded after the second pass.
            destList = V30toV34.Address.CAbbr.CreateCollection(V23toV30.Address.CAbbr.CreateCollection(sourceList))
            Return destList
        End Function

        ''' <summary>
        ''' CAbbrInfoCollectionにデータをコピーする。(コンバート付き)
        ''' </summary>
        ''' <param name="sourceList">ソースコレクション</param>
        ''' <param name="destList">デスティネーションコレクション</param>
        ''' <param name="intStartIndex">コピー元コレクションの開始インデックス</param>
        ''' <returns>デスティネーションコレクションに追加された件数</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV2_V23.Device.Address.CAbbrCollection, ByRef destList As DataObjectV4_V34.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' The whole source is converted to v3.0, even when the copy starts partway through the
            ' list.
            Dim tempV30List As DataObjectV3_V30.Device.Address.CAbbrCollection = V23toV30.Address.CAbbr.CreateCollection(sourceList)
            ' intStartIndex is applied to the v3.0 collection rather than to sourceList, so it
            ' refers to positions after the first conversion. The count of added entries is
            ' converted to Integer for the caller.
            Return CType(V30toV34.Address.CAbbr.MoveCollection(tempV30List, destList, intStartIndex), Integer)
        End Function

        ''' <summary>
        ''' CAbbrの変換を行います。
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>変換先オブジェクト</returns>
        ''' <remarks>出力パラメータは変換先オブジェクトと同一のオブジェクトが返却されます</remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV2_V23.Device.Address.CAbbr, ByRef dest As DataObjectV4_V34.Device.Address.CAbbr) As DataObjectV4_V34.Device.Address.CAbbr
            Dim sourceV23 As DataObjectV2_V23.Device.Address.CAbbr = source
            Dim destV34 As DataObjectV4_V34.Device.Address.CAbbr
            Dim tempItemV30 As DataObjectV3_V30.Device.Address.CAbbr
            ' Used as the v3.0 destination so the first step builds the intermediate abbreviation
            ' entry on its own.
            Dim initItemV30 As DataObjectV3_V30.Device.Address.CAbbr = Nothing

            '2.3 -> 3.0.1
            tempItemV30 = V23toV30.Address.CAbbr.ConvertItem(sourceV23, initItemV30)

            '3.0.1 -> 3.4
            destV34 = V30toV34.Address.CAbbr.ConvertItem(tempItemV30, dest)

            ' Returns the second step's result. Callers should use it rather than rely on dest
            ' alone.
            Return destV34
        End Function

    End Class

End Namespace
