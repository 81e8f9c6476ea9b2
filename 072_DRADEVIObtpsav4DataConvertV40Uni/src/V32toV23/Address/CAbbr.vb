' Converts V32 abbreviated-destination address data into the V23 format in two hops, V32→V30 and
' then V30→V23, reusing the existing converters for both. Collections can be built whole or
' written into an existing V23 collection at a given index, and single entries can be converted on
' their own. The class keeps no state.
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV32 = DRADEVIO.bt.psa.v3.DataObjectV32

Namespace V32toV23.Address
    ''' <summary>
    ''' 短縮宛先の集合クラスをSC3020の変換元データの集合クラスの形式のデータに変換する
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr

        ''' <summary>
        ''' 変換処理
        ''' </summary>
        ''' <param name="sourceList">変換元(DataObjectV32)</param>
        ''' <returns>変換先(DataObjectV23)</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function CreateCollection( _
        ByVal sourceList As DataObjectV32.Device.Address.CAbbrCollection _
        ) As DataObjectV23.Device.Address.CAbbrCollection

            ' The V30 collection returned by the first hop is the only input to the second hop,
            ' and the second hop's result is returned unchanged.
            Return V30toV23.Address.CAbbr.CreateCollection( _
            V32toV30.Address.CAbbr.CreateCollection(sourceList))

        End Function

        ''' <summary>
        ''' 指定位置から指定数のオブジェクトをコピーする
        ''' </summary>
        ''' <param name="sourceList">変換元Object</param>
        ''' <param name="destList">変換先Object</param>
        ''' <param name="intStartIndex">[IN]設定する位置</param>
        ''' <returns>セットしたオブジェクト数</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function MoveCollection( _
                        ByVal sourceList As DataObjectV32.Device.Address.CAbbrCollection, _
                        ByRef destList As DataObjectV23.Device.Address.CAbbrCollection, _
                        ByVal intStartIndex As Integer _
                        ) As Integer

            ' The source is fully converted to V30 first. Placement into destList starting at
            ' intStartIndex, and the returned count, both come from the V30→V23 MoveCollection.
            Return V30toV23.Address.CAbbr.MoveCollection( _
            V32toV30.Address.CAbbr.CreateCollection(sourceList), destList, intStartIndex)

        End Function

        ''' <summary>
        ''' 短縮宛先に登録するデータ1件を生成してプロパティを設定する
        ''' </summary>
        ''' <param name="source">変換元(DataObjectV32)</param>
        ''' <param name="dest">変換先(DataObjectV23)</param>
        ''' <returns>変換先(DataObjectV23)</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem( _
        ByVal source As DataObjectV32.Device.Address.CAbbr, _
        ByRef dest As DataObjectV23.Device.Address.CAbbr _
        ) As DataObjectV23.Device.Address.CAbbr

            ' The first hop starts from Nothing, so the caller's dest is seen only by the V30→V23
            ' step, whose return value becomes this method's result.
            Return V30toV23.Address.CAbbr.ConvertItem( _
            V32toV30.Address.CAbbr.ConvertItem(source, Nothing), dest)

        End Function
    End Class
End Namespace
