' Converts address abbreviation entries and their collections from V4.2 to V2.3. Only two stages
' are needed: this project's V4.2-to-V3.0 converter, then the V3.0-to-V2.3 converter from the V3.0
' conversion library. The V3.0 object lives only in a local variable between the two calls.
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30

Namespace V42toV23.Address
Public Class CAbbr

#Region " CreateCollection "
    ''' <summary>
    ''' CAbbrCollection の作成
    ''' </summary>
    ''' <param name="sourceList">変換元</param>
    ''' <returns>変換先のコレクション</returns>
    ''' <remarks>
    ''' Ver4.1
    ''' </remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV42.Device.Address.CAbbrCollection) As DataObjectV23.Device.Address.CAbbrCollection
        ' The whole V3.0 collection is built before the V2.3 step starts, so both copies exist in
        ' memory together while it runs.
        Dim sourceListV30 As DataObjectV30.Device.Address.CAbbrCollection = DataConvertV42.UnityToUnity.V42toV30.Address.CAbbr.CreateCollection(sourceList)
        Return DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(sourceListV30)
    End Function

#End Region

#Region " MoveCollection "
    ''' <summary>
    ''' CAbbrCollection の属性値を指定した格納先にコピー（Move）する
    ''' </summary>
    ''' <param name="sourceList">変換元</param>
    ''' <param name="destList">変換先(変換元のデータを追加)</param>
    ''' <param name="intStartIndex">変換先追加開始インデックス</param>
    ''' <returns>変換先の最後に追加された次のインデックス</returns>
    ''' <remarks>
    ''' Ver3.1
    ''' </remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV42.Device.Address.CAbbrCollection, ByRef destList As DataObjectV23.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        ' A V3.0 collection is created here rather than moved. Only the V3.0-to-V2.3 step appends
        ' into destList at intStartIndex, and it supplies the returned index.
        Dim sourceListV30 As DataObjectV30.Device.Address.CAbbrCollection = DataConvertV42.UnityToUnity.V42toV30.Address.CAbbr.CreateCollection(sourceList)
        Return DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.MoveCollection(sourceListV30, destList, intStartIndex)
    End Function

#End Region

#Region " ConvertItem "
    ''' <summary>
    ''' CAbbr のコピー
    ''' </summary>
    ''' <param name="source">コピー元</param>
    ''' <param name="dest">コピー先</param>
    ''' <returns>コピー先</returns>
    ''' <remarks>
    ''' Ver3.1
    ''' </remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.Address.CAbbr, ByRef dest As DataObjectV23.Device.Address.CAbbr) As DataObjectV23.Device.Address.CAbbr
        With source
            ' The V3.0 stage gets Nothing as its destination. The caller's ByRef dest goes only to
            ' the V2.3 stage, which may fill it or replace it.
            Dim sourceV30 As DataObjectV30.Device.Address.CAbbr = DataConvertV42.UnityToUnity.V42toV30.Address.CAbbr.ConvertItem(source, Nothing)
            Return DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(sourceV30, dest)
        End With
    End Function

#End Region

End Class

End Namespace
