Namespace V23toV53.Address

    ''' <summary>
    ''' 短縮宛先情報コレクションの変換
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr

        ''' <summary>
        ''' 短縮宛先情報コレクションの作成の変換
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection) As bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection
            ' The inner call runs first and turns the v2.3 list into a new v3.0 collection; that
            ' collection is then converted into the v5.3 collection returned.
            CreateCollection = V30toV53.Address.CAbbr.CreateCollection(bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList))
        End Function

        ''' <summary>
        ''' 短縮宛先情報コレクションの移送の変換
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <param name="destList">変換先</param>
        ''' <param name="intStartIndex">追加開始インデックス番号</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection, _
                        ByRef destList As bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection, _
                        ByVal intStartIndex As Integer) As Integer
            ' The move happens on the v3.0 side. A fresh v3.0 collection is created from
            ' sourceList, then moved into the caller's ByRef destList starting at intStartIndex,
            ' and the Integer from V30toV53 is returned.
            MoveCollection = V30toV53.Address.CAbbr.MoveCollection(bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        ''' <summary>
        ''' 短縮宛先情報の変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As bt.psa.v2.DataObjectV23.Device.Address.CAbbr, _
                                           ByRef dest As bt.psa.v4.DataObjectV53.Device.Address.CAbbr) As bt.psa.v4.DataObjectV53.Device.Address.CAbbr
            ' This local starts as Nothing and serves only as the first stage's destination; the
            ' v3.0 object actually used is that stage's return value.
            Dim objAbbr As bt.psa.v3.DataObjectV30.Device.Address.CAbbr = Nothing
            ConvertItem = V30toV53.Address.CAbbr.ConvertItem(bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address.CAbbr.ConvertItem(source, objAbbr), dest)
        End Function

    End Class
End Namespace
