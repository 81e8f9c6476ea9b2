' Converts V4.0 address-abbreviation data to V2.3 by running it through the V4.0-to-V3.0 converter
' and then the V3.0-to-V2.3 one. Each method is Shared and keeps no state, and the V3.0
' intermediate is dropped after use. Only the second stage sees the caller's destination list or
' object.
Namespace V40toV23.Address

    Public Class CAbbr

#Region "【関数】コレクション作成"
        ''' <summary>
        ''' コレクション作成
        ''' </summary>
        ''' <param name="sourceList">移送元のリスト</param>
        ''' <returns>コレクション</returns>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV40.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection
            ' The list passes whole through both CreateCollection stages, so the result holds what
            ' the V3.0-to-V2.3 stage builds from the V3.0 list.
            Dim destList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection
            Dim srcList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
            srcList = V40toV30.Address.CAbbr.CreateCollection(sourceList)
            destList = V30toV23.Address.CAbbr.CreateCollection(srcList)
            Return destList
        End Function
#End Region

#Region "【関数】コレクション移送"
        ''' <summary>
        ''' 設定項目を移送
        ''' </summary>
        ''' <param name="sourceList">[in]移送元のリスト</param>
        ''' <param name="destList">[in/out]移送先のリスト</param>
        ''' <param name="intStartIndex">[in]移送元インデックスのスタート</param>
        ''' <returns>設定された項目の数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV40.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' Converts the complete source to V3.0 first, then lets the V3.0-to-V2.3
            ' MoveCollection copy into destList from intStartIndex. Its count is returned as is,
            ' and the index counts positions in the V3.0 list.
            Dim intCount As Integer
            Dim srcList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
            srcList = V40toV30.Address.CAbbr.CreateCollection(sourceList)
            intCount = V30toV23.Address.CAbbr.MoveCollection(srcList, destList, intStartIndex)
            Return intCount
        End Function
#End Region

#Region "【関数】項目変換："
        ''' <summary>
        ''' オブジェクト生成
        ''' </summary>
        ''' <param name="source">移送元</param>
        ''' <param name="dest">移送先</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr
            ' The first stage gets Nothing as its destination, while the caller's dest goes to the
            ' second. Use the return value, since the second stage decides which object it
            ' returns.
            Dim v30Abbr As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr
            Dim v23Abbr As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.CAbbr

            v30Abbr = V40toV30.Address.CAbbr.ConvertItem(source, Nothing)

            v23Abbr = V30toV23.Address.CAbbr.ConvertItem(v30Abbr, dest)

            Return v23Abbr
        End Function
#End Region
    End Class

End Namespace
